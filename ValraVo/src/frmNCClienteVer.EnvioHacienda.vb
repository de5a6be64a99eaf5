' Handles the tax-authority (Hacienda) side of a customer credit note: sending it, emailing it,
' starting a blank note when the reason changes, and refreshing the totals. Each handler gets the
' web service client from the Instancia property and, on failure, hides or keeps the form and
' aborts that client. The handlers share form fields: vIdNotaCredito, vClaveReferFactura,
' vCorreoCliente and vISNCNueva drive the calls, and vverEstadoHacienda and vverClaveHacienda hold
' the result of a send. Sending follows a fixed order: store the reference to the original
' invoice, store the recipient addresses, get the key and status, then process the document with
' that key. Starting a blank note passes cash-register and company-data checks before
' CargarEncabezadoNC gets a new note number, loads its lines and calls traertarifastotalesNC to
' fill the totals labels.
Imports System.Linq
Imports System.Xml.Serialization
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Security.Cryptography.X509Certificates
Imports AccesoLocalDB.AccesoDB
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmNCClienteVer
    Inherits Form

    ''' <summary>
    ''' Sends the current credit note to Hacienda. It refuses when the total label is empty or zero,
    ''' or when the note's branch or terminal differs from the logged-in user's. Otherwise it stores
    ''' the reference and the addresses, sends the note, and sets the buttons from the returned
    ''' status.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00") Then
            MsgBox("La Nota de credito esta sin productos : Se Recomienda hacerla nuevamente.")
            Exit Sub
        End If

        ' With Or, a mismatch in either the branch or the terminal blocks the send. The values are
        ' compared as plain text, before any zero padding.
        If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
            Exit Sub
        End If

        Dim serviceFentabexTools As FentabexToolsServiceClient

        serviceFentabexTools = FentabexToolsServiceClientInstance.Instancia

        ' Crear la referencia del documento que se va a enviar a Hacienda ANTES del envío. Si ya tiene una referencia creada, no volverá a crearla.
        Try


            ' A reference key other than "0" stops here, before any service call, so no reference
            ' row is inserted in that case.
            If vClaveReferencia <> "0" Then
                MessageBox.Show("La Nota de Crédito no puede ser enviada, ya que, el documento al " _
                & "cual hace referencia ya fue enviado a Hacienda.", "Error", MessageBoxButtons.OK,
                MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Reads the Hacienda record of the original invoice by its key. Only row 0 is used,
            ' for its document type and send date, so an empty result throws and is handled by the
            ' Catch below.
            Dim dtDocuHacienda = serviceFentabexTools.SelectDocumentoHaciendaPorClave(VariablesLocales.id_cliente_ws, vClaveReferFactura)
            ' The reference must be stored before the send. A False result takes the Else branch,
            ' and nothing is sent.
            Dim referenciaResult = serviceFentabexTools.InsertDocumentoReferenciaNC(VariablesLocales.id_cliente_ws,
                                                                          vIdNotaCredito,
                                                                          dtDocuHacienda.Rows(0)("id_tipo_documento"),
                                                                          vClaveReferFactura,
                                                                          dtDocuHacienda.Rows(0)("fecha_envio"),
                                                                          CBMotivosNC.SelectedValue,
                                                                          txtobservacionNC.Text,
                                                                          VariablesLocales.Usuario,
                                                                          VariablesLocales.ZonaHoraria)

            If referenciaResult Then
                Dim strCorreos As String = String.Empty
                Dim dtEmisor As DataTable
                dtEmisor = serviceFentabexTools.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

                Dim boolcopia = False

                If txtcopiaCorreo.Text <> String.Empty Then
                    strCorreos = txtcopiaCorreo.Text
                    boolcopia = True
                End If

                Dim nombreCliente As String

                ' For the generic customer, only the copy addresses are used and the name passed
                ' on is "Cliente". The customer's own address is not added.
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente"
                Else
                    If boolcopia Then
                        If vCorreoCliente <> String.Empty Then
                            strCorreos = strCorreos & "," & vCorreoCliente
                        End If
                    Else
                        strCorreos = vCorreoCliente
                    End If

                    nombreCliente = txtnombreCliente.Text
                End If

                ' The addresses are stored against the document, with type code "04", only when
                ' the list is not empty. With no addresses, no update call is made.
                If strCorreos <> String.Empty Then
                    serviceFentabexTools.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, txtDocu.Text, strCorreos, "04", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If

                Dim respuestaEnvioHacienda As Dictionary(Of String, String)

                ' Returns a dictionary that is later read by its "Clave" and "Estado" keys with
                ' Item, which throws if a key is absent. The branch is zero-padded to 3 characters
                ' and the terminal to 5, so "1" becomes "001" and "00001".
                respuestaEnvioHacienda = serviceFentabexTools.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, vIdNotaCredito, ConstNotaCredito,
                                                                                VariablesLocales.UsuarioSucursal.PadLeft(3, "0"),
                                                                                VariablesLocales.UsuarioTerminal.PadLeft(5, "0"),
                                                                                String.Empty,
                                                                                String.Empty,
                                                                                strCorreos,
                                                                                dtEmisor,
                                                                                String.Empty,
                                                                                VariablesLocales.ZonaHoraria,
                                                                                VariablesLocales.Usuario)

                ' Uses the key from the previous call, so this call must come after
                ' ObtenerClaveFacturaYEstado. The status shown and used below comes from that
                ' earlier call, not from this one.
                serviceFentabexTools.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, vIdNotaCredito, ConstNotaCredito,
                                                            VariablesLocales.UsuarioSucursal.PadLeft(3, "0"),
                                                            VariablesLocales.UsuarioTerminal.PadLeft(5, "0"),
                                                            String.Empty,
                                                            String.Empty,
                                                            strCorreos,
                                                            nombreCliente,
                                                            respuestaEnvioHacienda.Item("Clave"),
                                                            VariablesLocales.ZonaHoraria,
                                                            VariablesLocales.Usuario, True)

                vverEstadoHacienda = respuestaEnvioHacienda.Item("Estado")
                vverClaveHacienda = respuestaEnvioHacienda.Item("Clave")

                ' The label is shown only when a key exists and the status is one of these six
                ' values. ENVIANDO and FIRMANDO do not show it.
                If vverClaveHacienda <> String.Empty Then
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                            lblHacienda.Visible = True
                    End Select
                End If

                ' For the six statuses listed in the label check above, resending is disabled, and
                ' email is enabled only for ACEPTADO. ENVIANDO, FIRMANDO and unknown statuses keep
                ' the send button on so the user can retry. Only an unknown status shows an error.
                Select Case respuestaEnvioHacienda.Item("Estado")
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
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK,
                MessageBoxIcon.Error)
                End Select
            Else
                'Si no se creó la referencia del documento, no se envía este documento a Hacienda.
                MessageBox.Show("No se pudo guardar la información del documento al cual hace referencia la nota de crédito.", "Error", MessageBoxButtons.OK,
                MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception lands here, including an empty invoice lookup or a missing dictionary
            ' key. The form is hidden and the client is aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & Environment.NewLine & ex.Message)
            Me.Hide()
            serviceFentabexTools.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Emails the credit note. It reloads the customer's addresses from the ticket data and merges
    ''' them with the copy field. Then it stores the list and picks the simplified-regime or the
    ''' Hacienda mail call, depending on the regime and whether a Hacienda record exists.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click

        Dim serviceFentabexTools As FentabexToolsServiceClient
        serviceFentabexTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim strCorreos As String = String.Empty
            Dim boolcopia = False
            Dim dtsAux As DataSet
            ' Table 7 of the returned set supplies the customer's "correo" and "correos_copia"
            ' columns from its first row.
            dtsAux = serviceFentabexTools.ProcesoImprimirTicket(VariablesLocales.id_cliente_ws, txtDocu.Text)

            ' Null and empty are both treated as no address. The Rows.Count test guards the
            ' Rows(0) access.
            If dtsAux.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(dtsAux.Tables(7).Rows(0)("correo")) AndAlso dtsAux.Tables(7).Rows(0)("correo") <> "" Then
                vCorreoCliente = dtsAux.Tables(7).Rows(0)("correo")
            Else
                vCorreoCliente = String.Empty
            End If

            If dtsAux.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(dtsAux.Tables(7).Rows(0)("correos_copia")) AndAlso dtsAux.Tables(7).Rows(0)("correos_copia") <> "" Then
                If vCorreoCliente = String.Empty Then
                    vCorreoCliente = dtsAux.Tables(7).Rows(0)("correos_copia")
                Else
                    vCorreoCliente = vCorreoCliente & "," & dtsAux.Tables(7).Rows(0)("correos_copia")
                End If
            End If

            If txtcopiaCorreo.Text <> String.Empty Then
                strCorreos = txtcopiaCorreo.Text
                boolcopia = True
            End If

            Dim nombreCliente As String

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If boolcopia Then
                    If vCorreoCliente <> String.Empty Then
                        strCorreos = strCorreos & "," & vCorreoCliente
                    End If
                Else
                    strCorreos = vCorreoCliente
                End If

                nombreCliente = txtnombreCliente.Text
            End If


            ' Unlike the send handler, an empty list stops the email here. For the generic
            ' customer, this means the copy field must be filled.
            If strCorreos = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.",
                                "Información",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                Exit Sub
            Else
                serviceFentabexTools.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, txtDocu.Text, strCorreos, "04", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If

            Dim dtDocumentoHacienda As DataTable
            Dim dtEmisor As DataTable
            Dim respuestaEmail As Boolean

            dtDocumentoHacienda = serviceFentabexTools.SelectDocumentoHacienda(VariablesLocales.id_cliente_ws, vIdNotaCredito)
            dtEmisor = serviceFentabexTools.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            ' SimplificadoSinHacienda always uses the simplified mail. SimplificadoConHacienda
            ' uses it only when no Hacienda record exists. Every other case needs a Hacienda
            ' record whose estado is not RECHAZADO.
            If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" And dtDocumentoHacienda.Rows.Count = 0) Then

                ' The note id is passed twice, together with the current local time as text and
                ' the report name "RPTDocumento".
                respuestaEmail = serviceFentabexTools.NotificationMailSimplificado(ConstNotaCredito, strCorreos, vIdNotaCredito, vIdNotaCredito, Date.Now.ToString(), dtEmisor, nombreCliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ElseIf dtDocumentoHacienda.Rows.Count = 0 Then
                MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.",
                                "Información",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                Exit Sub

            ElseIf dtDocumentoHacienda.Rows(0)("estado") = "RECHAZADO" Then
                MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.",
                                "Información",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                Exit Sub

            Else
                ' Passes the first record's stored XML, the Hacienda response, the consecutive
                ' number, the send date, the status and the key, with the report "RPTNotaCredito".
                respuestaEmail = serviceFentabexTools.NotificationMail(ConstNotaCredito, strCorreos, vIdNotaCredito, dtDocumentoHacienda.Rows(0)("xml_documento"), dtDocumentoHacienda.Rows(0)("xml_respuesta_hacienda"), dtDocumentoHacienda.Rows(0)("num_consecutivo"), dtDocumentoHacienda.Rows(0)("fecha_envio"), dtDocumentoHacienda.Rows(0)("estado"), dtDocumentoHacienda.Rows(0)("clave"), dtEmisor, nombreCliente, "RPTNotaCredito", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
            If respuestaEmail Then
                MessageBox.Show("Correo enviado satisfactoriamente.",
                                       "Información",
                                       MessageBoxButtons.OK,
                                       MessageBoxIcon.Information)
            Else
                MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 2000 0000",
                                       "Error",
                                       MessageBoxButtons.OK,
                                       MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Aborts the client before showing the message and, unlike the send handler, leaves
            ' the form open.
            serviceFentabexTools.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 2000 0000." &
                            Environment.NewLine & Environment.NewLine &
                            "Se ha producido un inconveniente: " &
                            Environment.NewLine &
                            ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies only while vISNCNueva is False. A reason other than "01" offers to start a blank
    ''' note. Reason "01" disables the line-entry group instead.
    ''' </summary>
    Private Sub CBMotivosNC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBMotivosNC.SelectionChangeCommitted
        Dim serviceFentabexTools As FentabexToolsServiceClient
        serviceFentabexTools = FentabexToolsServiceClientInstance.Instancia
        If vISNCNueva = False Then
            If CBMotivosNC.SelectedValue <> "01" Then
                Dim x As Integer
                Dim varOpcionCargar As Integer
                Dim strResultado As String = ""
                x = MsgBox("Desea Crear una Nota de Credito (NC) en blanco?", vbYesNo)
                If x = vbYes Then


                    strResultado = validarCajaUsuario()
                    ' A Nothing result from validarCajaUsuario ends the handler without a message
                    ' from this method.
                    If strResultado Is Nothing Then Exit Sub
                    ' With daily closing, the form is disposed whether or not the user runs the
                    ' closing.
                    If strResultado = "CIERRE DIARIO" Then
                        varOpcionCargar = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo)
                        If varOpcionCargar = vbYes Then
                            Dim forma = New frmCierreCajaUsuario
                            forma.ShowDialog()
                        End If

                        Me.Dispose()
                        Exit Sub
                    End If

                    ' A closed register opens the opening dialog and then disposes this form.
                    If strResultado = "CERRADA" Then

                        MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                        Dim forma = New frmAperturaCaja
                        forma.ShowDialog()

                        Me.Dispose()

                    Else

                        Dim resultadoValidar As String

                        resultadoValidar = serviceFentabexTools.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
                        ' An empty string means the company data passed validation. Any other text
                        ' lists the problems, which are shown before the form is disposed.
                        If resultadoValidar = String.Empty Then
                            CargarEncabezadoNC()
                        Else
                            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                                       resultadoValidar & Environment.NewLine & Environment.NewLine &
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
    ''' Asks the service to create a new credit note header for the invoice in txtDocu. The returned
    ''' number is 0 for an existing cancelling note or a finished run, negative for an error, and
    ''' positive for the new note number.
    ''' </summary>
    Sub CargarEncabezadoNC()

        Dim serviceFentabexTools As FentabexToolsServiceClient
        serviceFentabexTools = FentabexToolsServiceClientInstance.Instancia


        Try
            Dim num_factura As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoNCParciales(VariablesLocales.id_cliente_ws, txtDocu.Text, 0, "0", "", "", vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, "", txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, "", 0, "", "", 0D, txtobservacionNC.Text, vindFactNueva, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            ' A result of 0 is reported as an existing cancelling note while vISNCNueva is False,
            ' and as success otherwise.
            If num_factura = 0 And vISNCNueva = False Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
            ElseIf num_factura < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf num_factura = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")

            Else

                ' A positive number is the new note. The form switches to line entry with print,
                ' email and send disabled.
                grbdatoslinea.Enabled = True
                txt_n_nc.Text = num_factura.ToString
                txtsucursal.Text = vConsultaSucursal
                txtterminal.Text = vConsultaTerminal
                txtubicacion.Text = vConsultaLocalizacion


                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False

                ' Lines are loaded before totals are read. vISNCNueva is then set to True, so
                ' later reason changes no longer offer a blank note.
                CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                traertarifastotalesNC()
                vISNCNueva = True
                btnEmitir.Text = "GUARDAR | EMITIR"

                txtcodpro.Focus()
            End If

        Catch ex As TimeoutException
            ' Only timeout, fault and communication errors are caught, and each hides the form and
            ' aborts the client. FaultException derives from CommunicationException, so it must
            ' come before it to be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviceFentabexTools.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceFentabexTools.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema comunicación : commProblem")
            Me.Hide()
            serviceFentabexTools.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Opens the product search and copies the code, location and price without tax into the line
    ''' fields. It also resets the quantity, discount and exemption for a new line.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        Dim forma = New frmBusquedaProduFactUbica
        forma.ShowDialog()
        txtcodpro.Text = forma.valuePro
        vLocalizacion = forma.valueLocali
        txtprecio.Text = forma.valpreciosinim
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()
    End Sub

    ''' <summary>
    ''' Unlocks the price, discount and tax-exemption fields for the current line.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click

        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If

        ' Role "03" needs authorization. The flag is set to "03" before the login dialog and
        ' checked after it. If the dialog leaves it at "03", the fields stay locked.
        If VariablesLocales.UsuarioRol = "03" Then
            Dim forma = New LoginAutorizacion
            VariablesLocales.UsuarioRolAutorizador = "03"
            forma.ShowDialog()
            If VariablesLocales.UsuarioRolAutorizador = "03" Then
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
    End Sub

    ''' <summary>
    ''' Reads the note's totals from the service and shows each one with two decimals. For example,
    ''' 1234.5 becomes "1,234.50" under an en-US culture. lbltotaltotal is the label
    ''' btEnviarHacienda_Click checks for an empty or zero note.
    ''' </summary>
    Private Sub traertarifastotalesNC()

        Dim serviceFentabexTools As FentabexToolsServiceClient
        serviceFentabexTools = FentabexToolsServiceClientInstance.Instancia


        Try
            ' This second reference from Instancia makes the call, while serviceFentabexTools is
            ' the one aborted in the Catch clauses.
            Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dts_tarifas As New DataSet


            dts_tarifas = clienteWS.SelectNCTotales(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, txt_n_nc.Text, txtDocu.Text)

            ' Only the first row of the first table is read. A DBNull value makes CDec throw
            ' InvalidCastException, which none of the Catch clauses below lists.
            lblsubtotal1.Text = CDec(dts_tarifas.Tables(0).Rows(0)("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(dts_tarifas.Tables(0).Rows(0)("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(dts_tarifas.Tables(0).Rows(0)("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(dts_tarifas.Tables(0).Rows(0)("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(dts_tarifas.Tables(0).Rows(0)("TOTALFINAL")).ToString("N2")

            ' Totals in other currencies are refreshed after the main labels are set.
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviceFentabexTools.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceFentabexTools.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : " & "Problema comunicación : commProblem")
            Me.Hide()
            serviceFentabexTools.Abort()
        End Try
    End Sub

End Class
