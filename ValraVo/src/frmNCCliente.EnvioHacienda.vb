' Runs the credit-note workflow on this form: submitting a note to Hacienda, emailing it, starting
' a blank note when a reason is committed, picking products, unlocking price edits and refreshing
' totals. Every remote call goes through the client returned by
' FentabexToolsServiceClientInstance.Instancia, and the handlers share form-level state such as
' vIdNotaCredito, vClaveReferencia, vCorreoCliente and vISNCNueva. CargarEncabezadoNC creates the
' note, loads its lines through CargarProductosNC, then calls traertarifastotalesNC for the totals
' and sets vISNCNueva. Submission sets which buttons stay enabled from the returned state. Under
' most regimes emailing needs a stored Hacienda record that is not rejected, so a note is normally
' submitted before it is emailed.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records which document the note refers to, builds the recipient list, asks the service for a
    ''' key and state, starts processing, and then shows the state and sets the two buttons to match
    ''' it.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        ' The note's branch and terminal fields must equal the logged-in user's branch and
        ' terminal. On any mismatch only a message is shown and nothing is sent.
        If Not (txtsucursal.Text = UsuarioSucursal And txtterminal.Text = UsuarioTerminal) Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
            Exit Sub
        End If

        ' The client is read before the Try so that the Catch block can abort it.
        Dim servicioFentabex = FentabexToolsServiceClientInstance.Instancia
        Try
            ' A reference key of "0" is treated as meaning the referenced document was never
            ' submitted, so the submission is refused.
            If vClaveReferencia = "0" Then
                MessageBox.Show("La Nota de Crédito no puede ser enviada, ya que, el documento al cual hace referencia no se ha enviado a Hacienda.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim estadoCorreoCopia As Boolean

                ' The referenced document's row 0 supplies the document type and send date that
                ' are stored with the reference below.
                Dim dtDocHacienda = servicioFentabex.SelectDocumentoHaciendaPorClave(id_cliente_ws, vClaveReferencia)

                ' The rest of the submission runs only when the reference insert returns True. A
                ' False result skips to the message in the outer Else.
                If servicioFentabex.InsertDocumentoReferenciaNC(id_cliente_ws, vIdNotaCredito, dtDocHacienda.Rows(0)("id_tipo_documento"), vClaveReferencia, dtDocHacienda.Rows(0)("fecha_envio"),
                                                            CBMotivosNC.SelectedValue, txtobservacionNC.Text, Usuario, ZonaHoraria) Then
                    Dim dt As DataTable
                    Dim vCorreosDespachar As String = String.Empty
                    ' The issuer data is read once and passed to ObtenerClaveFacturaYEstado.
                    dt = servicioFentabex.ObtenerDatosEmisor(id_cliente_ws)

                    Dim DictRespuestaHacienda As Dictionary(Of String, String)

                    If Not txtcopiaCorreo.Text = String.Empty Then
                        vCorreosDespachar = txtcopiaCorreo.Text

                        estadoCorreoCopia = True
                    End If

                    Dim vNombreReceptor As String

                    ' For the generic customer the receptor name becomes "Cliente" and
                    ' vCorreoCliente is left out, so only the copy field, if any, receives the
                    ' mail.
                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        vNombreReceptor = "Cliente"
                    Else
                        If estadoCorreoCopia Then
                            If Not vCorreoCliente = String.Empty Then
                                vCorreosDespachar = vCorreosDespachar & "," & vCorreoCliente
                            End If
                        Else
                            vCorreosDespachar = vCorreoCliente
                        End If

                        vNombreReceptor = txtnombreCliente.Text
                    End If

                    ' The address list is saved on the document only when it is not empty,
                    ' together with the type code "04", the user and the time zone.
                    If Not vCorreosDespachar = String.Empty Then
                        servicioFentabex.ActualizaCorreoDocumento(id_cliente_ws, txtDocu.Text, vCorreosDespachar, "04", Usuario, ZonaHoraria)
                    End If

                    ' The branch is left-padded with zeros to 3 digits and the terminal to 5, so
                    ' "7" becomes "007" and "12" becomes "00012". The returned dictionary is read
                    ' by the "Clave" and "Estado" keys, and a missing key throws into the Catch.
                    DictRespuestaHacienda = servicioFentabex.ObtenerClaveFacturaYEstado(id_cliente_ws, vIdNotaCredito, ConstNotaCredito, UsuarioSucursal.PadLeft(3, "0"),
                                                                                    UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, vCorreosDespachar, dt, String.Empty, ZonaHoraria, Usuario)
                    ' The key just obtained is passed to the processing call. Its return value is
                    ' not read, so the state shown below comes from ObtenerClaveFacturaYEstado.
                    servicioFentabex.ProcesarDocHaciendaSFAsync(id_cliente_ws, vIdNotaCredito, ConstNotaCredito, UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, vCorreosDespachar, vNombreReceptor, DictRespuestaHacienda("Clave"), ZonaHoraria, Usuario, True)

                    vverEstadoHacienda = DictRespuestaHacienda("Estado")
                    vverClaveHacienda = DictRespuestaHacienda("Clave")

                    ' The label appears only when a key came back and the state is one of six
                    ' known values. Any other state leaves the label unchanged.
                    If Not vverClaveHacienda = String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                        End Select
                    End If

                    ' Only ACEPTADO enables email. ENVIANDO, FIRMANDO and any unlisted state leave
                    ' the send button enabled so the user can submit again, and an unlisted state
                    ' also shows an error message.
                    Select Case DictRespuestaHacienda("Estado")
                        Case "RECIBIDO", "PROCESANDO"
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
                        Case "ENVIANDO", "FIRMANDO"
                            btEnviarHacienda.Enabled = True
                            btnenviaremail.Enabled = False
                        Case Else
                            btEnviarHacienda.Enabled = True
                            btnenviaremail.Enabled = False
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    MessageBox.Show("No se pudo guardar la información del documento al cual hace referencia la nota de crédito.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' On any exception the message is shown, the form is hidden and the shared client is
            ' aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " & Environment.NewLine & ex.Message)
            Me.Hide()
            servicioFentabex.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Emails the note. The handler rebuilds the customer address from the ticket data, merges in
    ''' the copy field, saves the list on the document, and then picks the simplified or the full
    ''' notification from the regime and the stored Hacienda record.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim servicio = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim vCorreoDespachar As String = String.Empty
            Dim estadoCorreoCopia As Boolean
            Dim estadoEnvio As Boolean
            Dim dtClienteReal As DataSet
            ' The seventh-index table of this DataSet supplies the customer's "correo" and
            ' "correos_copia" columns, read from its first row.
            dtClienteReal = servicio.ProcesoImprimirTicket(id_cliente_ws, txtDocu.Text)

            ' vCorreoCliente is reset to empty when there is no row, the value is DBNull or the
            ' value is "". This stops an address left over from an earlier call from being reused.
            If dtClienteReal.Tables(7).Rows.Count > 0 Then
                If Not IsDBNull(dtClienteReal.Tables(7).Rows(0).Item("correo")) Then
                    If dtClienteReal.Tables(7).Rows(0).Item("correo") <> "" Then
                        vCorreoCliente = dtClienteReal.Tables(7).Rows(0).Item("correo")
                    Else
                        vCorreoCliente = String.Empty
                    End If
                Else
                    vCorreoCliente = String.Empty
                End If
            Else
                vCorreoCliente = String.Empty
            End If

            If dtClienteReal.Tables(7).Rows.Count > 0 Then
                If Not IsDBNull(dtClienteReal.Tables(7).Rows(0).Item("correos_copia")) Then
                    If dtClienteReal.Tables(7).Rows(0).Item("correos_copia") <> "" Then
                        If vCorreoCliente = String.Empty Then
                            vCorreoCliente = dtClienteReal.Tables(7).Rows(0).Item("correos_copia")
                        Else
                            vCorreoCliente = vCorreoCliente + "," + dtClienteReal.Tables(7).Rows(0).Item("correos_copia")
                        End If

                    End If
                End If
            End If

            ' The same merge rules as in btEnviarHacienda_Click apply here: the copy field comes
            ' first, and the generic customer gets only the copy field.
            If Not txtcopiaCorreo.Text = String.Empty Then
                vCorreoDespachar = txtcopiaCorreo.Text
                estadoCorreoCopia = True
            End If

            Dim vNombreReceptor As String

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                vNombreReceptor = "Cliente"
            Else
                If estadoCorreoCopia Then
                    If Not vCorreoCliente = String.Empty Then
                        vCorreoDespachar = vCorreoDespachar & "," & vCorreoCliente
                    End If
                Else
                    vCorreoDespachar = vCorreoCliente
                End If

                vNombreReceptor = txtnombreCliente.Text
            End If

            ' No mail is sent when the merge produced no address, for example for the generic
            ' customer with an empty copy field.
            If vCorreoDespachar = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                servicio.ActualizaCorreoDocumento(id_cliente_ws, txtDocu.Text, vCorreoDespachar, "04", Usuario, ZonaHoraria)

                Dim dtDocHacienda = servicio.SelectDocumentoHacienda(id_cliente_ws, vIdNotaCredito)
                Dim dtDatosEmisor = servicio.ObtenerDatosEmisor(id_cliente_ws)

                ' The simplified mail is used under "SimplificadoSinHacienda", or under
                ' "SimplificadoConHacienda" when no Hacienda record exists. It passes the note id
                ' both as the document and as the consecutive, and the current local time as the
                ' date.
                If UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And dtDocHacienda.Rows.Count = 0) Then
                    estadoEnvio = (servicio.NotificationMailSimplificado(ConstNotaCredito, vCorreoDespachar, vIdNotaCredito, vIdNotaCredito, DateTime.Now.ToString(), dtDatosEmisor, vNombreReceptor,
                                                                         "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria))
                Else
                    ' Under any other regime a missing record or a RECHAZADO state stops the
                    ' handler before the document address is used for mail.
                    If dtDocHacienda.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        If dtDocHacienda.Rows(0)("estado") = "RECHAZADO" Then
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' The full mail sends the stored document XML, the Hacienda response,
                            ' the consecutive, the send date, the state and the key from row 0,
                            ' using the "RPTNotaCredito" report.
                            estadoEnvio = (servicio.NotificationMail(ConstNotaCredito, vCorreoDespachar, vIdNotaCredito, dtDocHacienda.Rows(0)("xml_documento"), dtDocHacienda.Rows(0)("xml_respuesta_hacienda"),
                                                       dtDocHacienda.Rows(0)("num_consecutivo"), dtDocHacienda.Rows(0)("fecha_envio"), dtDocHacienda.Rows(0)("estado"), dtDocHacienda.Rows(0)("clave"),
                                                       dtDatosEmisor, vNombreReceptor, "RPTNotaCredito", id_cliente_ws, Usuario, ZonaHoraria))
                        End If
                    End If
                End If

                ' The Boolean returned by the notification call alone decides which message is
                ' shown.
                If estadoEnvio Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 0000 0000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        Catch ex As Exception
            ' The client is aborted before the message is shown. Unlike the submission handler,
            ' this one leaves the form visible.
            servicio.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 0000 0000." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When a reason is committed for a note that has not been created yet, any reason other than
    ''' "01" offers to create a blank note. Reason "01" only disables the line-entry group.
    ''' </summary>
    Private Sub CBMotivosNC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBMotivosNC.SelectionChangeCommitted
        If Not (txtsucursal.Text = UsuarioSucursal And txtterminal.Text = UsuarioTerminal) Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
            Exit Sub
        End If

        Dim servicioFentabex = FentabexToolsServiceClientInstance.Instancia


        ' Once CargarEncabezadoNC has set vISNCNueva to True, later reason changes do nothing
        ' beyond the user check.
        If vISNCNueva = False Then

            If Not CBMotivosNC.SelectedValue = "01" Then
                Dim vRespuesta As MsgBoxResult = MsgBox("Desea Crear una Nota de Credito (NC) en blanco?", MsgBoxStyle.YesNo)
                If vRespuesta = MsgBoxResult.Yes Then
                    Dim resultado As String = ""
                    ' "CIERRE DIARIO" and "CERRADA" both end by disposing this form, and no
                    ' result, after a failed call, ends the handler. Only any other result goes on
                    ' to the company-data check.
                    resultado = validarCajaUsuario()
                    ' A result of Nothing ends the handler before any comparison.
                    If resultado Is Nothing Then Exit Sub
                    If resultado = "CIERRE DIARIO" Then
                        Dim respuesta = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                        If respuesta = MsgBoxResult.Yes Then
                            Dim objCierreCaja As frmCierreCajaUsuario = New frmCierreCajaUsuario
                            objCierreCaja.ShowDialog()
                        End If
                        Me.Dispose()
                        Exit Sub
                    ElseIf resultado = "CERRADA" Then
                        MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                        Dim frmapertura As frmAperturaCaja = New frmAperturaCaja
                        frmapertura.ShowDialog()
                        Me.Dispose()
                    Else
                        ' An empty string means the company data passed validation and the note
                        ' header is created. Otherwise the text lists the problems and the form is
                        ' disposed.
                        Dim ConsultaValidarDatosEmpresa As String = servicioFentabex.ValidarDatosEmpresa(id_cliente_ws)

                        If ConsultaValidarDatosEmpresa = String.Empty Then
                            CargarEncabezadoNC()
                        Else
                            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & ConsultaValidarDatosEmpresa & Environment.NewLine & Environment.NewLine &
                                    "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                                    "Estos cambios solo los puede realizar el administrador del sistema.")
                            Me.Dispose()
                        End If
                        txtcodpro.Focus()
                    End If
                    txtcodpro.Focus()
                    Exit Sub
                End If
            Else
                grbdatoslinea.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the note header through ProcesoNCParciales from the invoice number, the payment
    ''' form, the reason and the observation. The returned number decides whether the form switches
    ''' to editing the new note.
    ''' </summary>
    Public Sub CargarEncabezadoNC()
        Dim servicioFentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim newNumNotaCredito As Integer

            newNumNotaCredito = FentabexToolsServiceClientInstance.Instancia.ProcesoNCParciales(VariablesLocales.id_cliente_ws, Me.txtDocu.Text, 0, "0", "", "", VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal,
                                                                VariablesLocales.UsuarioUbicacion, "", Me.txtFormaPago.SelectedValue, Me.CBMotivosNC.SelectedValue, "", 0,
                                                                "", "", 0, txtobservacionNC.Text, vindFactNueva, Nothing, ZonaHoraria, Usuario)
            ' The result is read in this order: zero on a note not yet marked new means the
            ' invoice already has an annulment note; a negative value closes the form; zero
            ' otherwise reports success; a positive value is the new note number. For example, 15
            ' puts "15" in txt_n_nc and loads the lines of note 15.
            If newNumNotaCredito = 0 And Not vISNCNueva Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
                Exit Sub
            ElseIf newNumNotaCredito < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            ElseIf newNumNotaCredito = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
                Exit Sub
            End If

            grbdatoslinea.Enabled = True

            txt_n_nc.Text = newNumNotaCredito.ToString
            txtsucursal.Text = UsuarioSucursal
            txtterminal.Text = UsuarioTerminal
            txtubicacion.Text = UsuarioUbicacion

            ' On a fresh note, printing, emailing and sending are disabled, and line entry was
            ' enabled just above.
            txtplazocredito.Enabled = False
            btnImprimir.Enabled = False
            btnenviaremail.Enabled = False
            btEnviarHacienda.Enabled = False

            ' Lines are loaded for the new note number before the totals are read for that same
            ' number.
            CargarProductosNC(id_cliente_ws, txt_n_nc.Text)

            'ACTUALIZA TOTALES
            traertarifastotalesNC()

            ' After this flag is set, the reason handler no longer offers a blank note, and a
            ' later zero result here is reported as success rather than as an existing annulment
            ' note.
            vISNCNueva = True

            btnEmitir.Text = "GUARDAR | EMITIR"
            txtcodpro.Focus()

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " &
                   "Problema con el TIEMPO de espera de la conexión. : " &
                   "timeProblem")
            Me.Hide()
            servicioFentabex.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " &
                   "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicioFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " &
                   "Problema comunicación : commProblem")
            Me.Hide()
            servicioFentabex.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product search modally in "NC" mode and copies the chosen code, location and price
    ''' into the form. It then clears the quantity and discount and unchecks the exemption so the
    ''' line starts fresh.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        If btn_buscar.Enabled = True Then
            Dim solicitud As New frmBusquedaProduFactUbica
            solicitud.pantallaBusqueda = "NC"
            solicitud.ShowDialog()
            Me.txtcodpro.Text = solicitud.valuePro
            Me.vLocalizacion = solicitud.valueLocali

            Me.txtprecio.Text = solicitud.valpreciosinim
            Me.btn_agregarPro.Enabled = True
            Me.btn_quitarPro.Enabled = False
            Me.txtcodpro.Enabled = True
            Me.txtCantidad.Enabled = True
            Me.txtCantidad.Text = ""
            Me.txtdesccompra.Text = ""
            Me.cbk_exonerarimp.Checked = False
            Me.txtcodpro.Focus()
        Else
            MsgBox("El Botón esta desabilitado")
        End If
    End Sub

    ''' <summary>
    ''' Role "03" must pass the authorization dialog. The dialog is expected to change
    ''' UsuarioRolAutorizador, and if it still reads "03" afterwards, the discount, price and
    ''' exemption fields stay locked. Other roles get these fields unlocked directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If btn_cambioprecio.Enabled = True Then
            If UsuarioRol = "03" Then
                Dim objPuesto As LoginAutorizacion = New LoginAutorizacion
                UsuarioRolAutorizador = "03"
                objPuesto.ShowDialog()
                ' UsuarioRolAutorizador was set to "03" before the dialog, so an unchanged value
                ' counts as a denied authorization.
                If UsuarioRolAutorizador = "03" Then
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
                txtdesccompra.Enabled = True
                txtprecio.Enabled = True
                cbk_exonerarimp.Enabled = True
            End If
            txtCantidad.Focus()
        Else
            MsgBox("El Botón esta desabilitado")
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the totals labels from row 0 of the first table returned by SelectNCTotales for
    ''' the current note and invoice, and then refreshes the totals in other currencies.
    ''' </summary>
    Private Sub traertarifastotalesNC()
        ' The catch blocks abort the client read here, before the Try. The Try reads Instancia
        ' again for the query.
        Dim ServicioFentabex As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim fentabexService As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dts1 As New DataSet
            dts1 = fentabexService.SelectNCTotales(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion, txt_n_nc.Text, txtDocu.Text)

            lblsubtotal1.Text = dts1.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dts1.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dts1.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dts1.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = dts1.Tables(0).Rows(0).Item("TOTALFINAL").ToString

            ' The totals in other currencies are refreshed only after the five labels have been
            ' filled without an exception.
            CargarTotalesOtrasMonedas()

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " &
                   "Problema con el TIEMPO de espera de la conexión. : " &
                   "timeProblem")
            Me.Hide()
            ServicioFentabex.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " &
                   "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : " &
                   "Problema comunicación : commProblem")
            Me.Hide()
            ServicioFentabex.Abort()
        End Try
    End Sub

End Class
