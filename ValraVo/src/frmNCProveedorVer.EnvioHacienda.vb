' Runs the screen's work on a supplier credit note through one shared web-service client: sending
' the note to Hacienda, emailing it, starting a blank note when a reason other than "01" is
' chosen, and refreshing product search, price-edit rights and totals. Every handler takes the
' client from the same Instancia property and calls Abort on it when a handled error occurs.
' Form-level fields such as vIdNotaCredito, vClaveReferFactura, vCorreoCliente and vISNCNueva
' carry state between handlers. The expected order is: choose a reason, which loads the header
' (CargarEncabezadoNC), the products and the totals; then send to Hacienda, which needs a non-zero
' total; then email, which needs a stored Hacienda record unless the regime skips Hacienda.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports System.Net.Mail
Imports ValraVo.AccesoLocalDB.HerramientasDB
Partial Public Class frmNCProveedorVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks three guards: a non-zero total, the same branch and terminal, and a reference not yet
    ''' sent. It then saves the note's link to the original invoice and builds the recipient list.
    ''' Next it asks the service for the note's key and state, starts asynchronous processing, and
    ''' sets the label and buttons from that state.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnviarHacienda.Click

        ' The text compared here is written by traertarifastotalesNC, and only the exact strings
        ' "", "0" and "0.00" count as an empty note.
        If Trim((lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00")) Then
            MsgBox("La Nota de credito esta sin productos : Se Recomienda hacerla nuevamente.")
            Exit Sub
        End If

        ' Both values are compared as text, so a form value "1" does not match a user value "001".
        If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
            Exit Sub
        End If

        ' Instancia returns the same client that the other handlers here use, so the Abort in the
        ' Catch acts on that shared instance.
        Dim wsDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' Any reference key other than "0" stops the send before the service is called.
            If vClaveReferencia <> "0" Then
                MessageBox.Show("La Nota de Crédito no puede ser enviada, ya que, el documento al cual hace referencia ya fue enviado a Hacienda.", "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Rows(0) below assumes the referenced invoice exists; an empty table throws, and the
            ' Catch shows the message, hides the form and aborts the client.
            Dim dtEstadoFactura = wsDatos.SelectDocumentoHaciendaPorClave(VariablesLocales.id_cliente_ws, vClaveReferFactura)

            ' Stores the invoice's document type and send date with the chosen reason and
            ' observation. When it returns False, no key is requested and only the error message
            ' at the end is shown.
            Dim blnGuardaReferenciaNC = wsDatos.InsertDocumentoReferenciaNCProveedor(VariablesLocales.id_cliente_ws, vIdNotaCredito, dtEstadoFactura.Rows(0)("id_tipo_documento"),
                                                                                       vClaveReferFactura, dtEstadoFactura.Rows(0)("fecha_envio"), CBMotivosNC.SelectedValue,
                                                                                       txtobservacionNC.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            If blnGuardaReferenciaNC Then

                Dim dsEmisor As DataTable
                Dim txtcorreos As String = String.Empty
                Dim blnCorreoCliente As Boolean
                Dim strNombreCliente As String

                dsEmisor = wsDatos.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

                If txtcopiaCorreo.Text <> String.Empty Then
                    txtcorreos = txtcopiaCorreo.Text
                    blnCorreoCliente = True
                End If

                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    strNombreCliente = "Cliente"
                Else
                    If blnCorreoCliente Then
                        If vCorreoCliente <> String.Empty Then
                            txtcorreos = txtcorreos & "," & vCorreoCliente
                        End If
                    Else
                        txtcorreos = vCorreoCliente
                    End If

                    strNombreCliente = txtnombreCliente.Text
                End If

                ' The list is saved against txtDocu only when it has at least one address, with
                ' the same "04" code the email handler passes.
                If txtcorreos <> String.Empty Then
                    wsDatos.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcorreos, "04", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If


                ' Returns a dictionary read by the keys "Clave" and "Estado"; a missing key throws
                ' into the Catch. Branch and terminal are left-padded with zeros, so "1" becomes
                ' "001" and "00001".
                Dim dtDocNC As Dictionary(Of String, String) = wsDatos.ObtenerClaveFacturaYEstado _
                                (VariablesLocales.id_cliente_ws, vIdNotaCredito, ConstNotaCredito, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c),
                                 String.Empty, String.Empty, txtcorreos, dsEmisor, String.Empty, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)


                ' The call is started but not awaited, so the state shown below comes from
                ' ObtenerClaveFacturaYEstado, not from this processing.
                wsDatos.ProcesarDocHaciendaSFAsync _
                                      (VariablesLocales.id_cliente_ws, vIdNotaCredito, ConstNotaCredito, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c),
                                       String.Empty, String.Empty, txtcorreos, strNombreCliente, dtDocNC("Clave"),
                                        VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                ' Kept in form fields so other code on the form can read the last key and state.
                vverEstadoHacienda = dtDocNC("Estado")
                vverClaveHacienda = dtDocNC("Clave")

                ' The label appears only when there is a key and the state is one of the six
                ' listed; "ENVIANDO", "FIRMANDO" and unknown states leave it as it was.
                If vverClaveHacienda <> String.Empty Then
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine &
                                            "Estado: " & vverEstadoHacienda
                            lblHacienda.Visible = True
                    End Select
                End If

                ' Sending stays enabled only for "ENVIANDO", "FIRMANDO" or an unknown state, and
                ' an unknown state also shows an error. Email is enabled only for "ACEPTADO".
                Select Case dtDocNC("Estado")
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
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            Else
                MessageBox.Show("No se pudo guardar la información del documento al cual hace referencia la nota de crédito.", "Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Catches any exception, including a failed row or key lookup above, and leaves the
            ' form hidden with the client aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & Environment.NewLine & ex.Message)
            Me.Hide()
            wsDatos.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Reloads the client's address and copy addresses from the ticket data, merges them with the
    ''' copy field and saves the list. It then sends a simplified notification or the full one with
    ''' Hacienda's XML, depending on the user's regime.
    ''' </summary>
    Private Sub btnenviaremail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnenviaremail.Click
        Dim wsDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim vCorreos As String = String.Empty
            Dim rspcorreonf As Boolean
            Dim blnCorreoCliente As Boolean
            Dim strNombreCliente As String

            Dim dTemp As DataSet
            ' Table index 7 of the returned DataSet holds the client's mail data; if there are
            ' fewer tables, the error goes to the Catch.
            dTemp = wsDatos.ProcesoImprimirTicket(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
            ' vCorreoCliente is reset to empty when there is no row, when "correo" is DBNull or
            ' when it is an empty string, so no stale value from the form survives.
            If dTemp.Tables(7).Rows.Count > 0 Then
                If Not IsDBNull(dTemp.Tables(7).Rows(0)("correo")) Then
                    If dTemp.Tables(7).Rows(0)("correo") <> "" Then
                        vCorreoCliente = CStr(dTemp.Tables(7).Rows(0)("correo"))
                    Else
                        vCorreoCliente = String.Empty
                    End If
                Else
                    vCorreoCliente = String.Empty
                End If
            Else
                vCorreoCliente = String.Empty
            End If


            ' Appends "correos_copia" to the client's address. Example: "a@x" and "b@y,c@z" give
            ' "a@x,b@y,c@z"; an empty address makes the list just "b@y,c@z".
            If dTemp.Tables(7).Rows.Count > 0 Then
                If Not IsDBNull(dTemp.Tables(7).Rows(0)("correos_copia")) Then
                    If dTemp.Tables(7).Rows(0)("correos_copia") <> "" Then
                        If vCorreoCliente = String.Empty Then
                            vCorreoCliente = CStr(dTemp.Tables(7).Rows(0)("correos_copia"))
                        Else
                            vCorreoCliente = CStr(vCorreoCliente + "," + dTemp.Tables(7).Rows(0)("correos_copia"))
                        End If
                    End If
                End If
            End If


            ' Uses the same merge rule as the send handler: the copy field comes first, and the
            ' client's addresses are added only for a non-generic client.
            If txtcopiaCorreo.Text <> String.Empty Then
                vCorreos = txtcopiaCorreo.Text
                blnCorreoCliente = True
            End If

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                strNombreCliente = "Cliente"
            Else
                If blnCorreoCliente Then
                    If vCorreoCliente <> String.Empty Then
                        vCorreos = vCorreos & "," & vCorreoCliente
                    End If
                Else
                    vCorreos = vCorreoCliente
                End If

                strNombreCliente = txtnombreCliente.Text
            End If

            ' A generic client with an empty copy field always stops here, since the client's own
            ' addresses are never added for that client.
            If vCorreos = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información",
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The list is saved before the Hacienda checks, so it stays stored even when a check
            ' below returns early.
            wsDatos.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), vCorreos, "04", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            Dim dtDocHacienda = wsDatos.SelectDocumentoHacienda(VariablesLocales.id_cliente_ws, vIdNotaCredito)

            Dim dsEmisor = wsDatos.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            ' With the regime "SimplificadoSinHacienda" no Hacienda record is needed. The note id
            ' is passed twice, the current time goes as text, and the "RPTDocumento" report is
            ' used.
            If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                rspcorreonf = wsDatos.NotificationMailSimplificado(ConstNotaCredito, vCorreos, vIdNotaCredito, vIdNotaCredito,
                                                              Date.Now.ToString, dsEmisor, strNombreCliente, "RPTDocumento",
                                                              VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            Else
                ' In every other regime a stored Hacienda record for the note must exist, and only
                ' its first row is used.
                If dtDocHacienda.Rows.Count = 0 Then
                    MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' A rejected note is never mailed; any other state, including one still being
                ' processed, goes on to the full notification.
                If dtDocHacienda.Rows(0)("estado") = "RECHAZADO" Then
                    MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' Sends the stored XML, Hacienda's response, consecutive number, send date, state
                ' and key with the "RPTNotaCredito" report.
                rspcorreonf = wsDatos.NotificationMail(ConstNotaCredito, vCorreos, vIdNotaCredito,
                                                      dtDocHacienda.Rows(0)("xml_documento"),
                                                  dtDocHacienda.Rows(0)("xml_respuesta_hacienda"),
                                                  dtDocHacienda.Rows(0)("num_consecutivo"),
                                                  dtDocHacienda.Rows(0)("fecha_envio"),
                                                  dtDocHacienda.Rows(0)("estado"),
                                                  dtDocHacienda.Rows(0)("clave"),
                                                  dsEmisor,
                                                  strNombreCliente, "RPTNotaCredito", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If


            ' The service's Boolean result is the only success signal; False shows the retry
            ' message.
            If rspcorreonf = True Then
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información",
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100", "Error",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Catch ex As Exception
            ' The client is aborted before the message is shown, so it is already aborted while
            ' the user reads the message.
            wsDatos.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5555 0100." & Environment.NewLine & Environment.NewLine &
                        "Se ha producido un inconveniente: " & Environment.NewLine _
                        & ex.Message, "Error",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the note is not yet new. A reason other than "01", once confirmed, checks the
    ''' cash register and company data and then loads the header. Reason "01" only locks the line
    ''' editing.
    ''' </summary>
    Private Sub CBMotivosNC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBMotivosNC.SelectionChangeCommitted
        Dim wsDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Once CargarEncabezadoNC has created a note, vISNCNueva is True and later reason changes
        ' do nothing.
        If vISNCNueva = False Then
            If CBMotivosNC.SelectedValue <> "01" Then
                If MsgBox("Desea Crear una Nota de Credito (NC) en blanco?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim resu As String = ""
                    ' "CIERRE DIARIO" disposes the form after an optional closing. "CERRADA" shows
                    ' the cash opening dialog and then disposes it. No result, after a failed
                    ' call, ends the handler. Any other result goes on to the company data check.
                    resu = validarCajaUsuario()
                    If resu Is Nothing Then Exit Sub
                    If resu = "CIERRE DIARIO" Then
                        If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Dim dfond As New frmCierreCajaUsuario
                            dfond.ShowDialog()
                            dfond.Dispose()
                        End If
                        Me.Dispose()
                        Exit Sub
                    ElseIf resu = "CERRADA" Then
                        MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                        Dim dfond As New frmAperturaCaja
                        dfond.ShowDialog()
                        dfond.Dispose()
                        Me.Dispose()
                    Else
                        ' An empty string means the company data passed; any text is the list of
                        ' problems shown to the user, and the form is disposed.
                        Dim strMsjValEmp As String = wsDatos.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
                        If strMsjValEmp = String.Empty Then
                            CargarEncabezadoNC()
                        Else
                            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                                    strMsjValEmp & Environment.NewLine & Environment.NewLine &
                                    "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                                   "Estos cambios solo los puede realizar el administrador del sistema.")
                            Me.Dispose()
                        End If
                        txtcodpro.Focus()
                    End If
                    txtcodpro.Focus()
                End If
            Else
                ' Reason "01" leaves the product lines locked, so the note keeps the invoice's
                ' lines.
                grbdatoslinea.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the service to create a partial note for the invoice in txtDocu and reads the integer
    ''' returned. Zero on a note that isn't new means the invoice already has a cancelling note. A
    ''' negative value closes the form, and zero otherwise reports success. A positive value is the
    ''' new note's number and sets the form up for line editing.
    ''' </summary>
    Public Sub CargarEncabezadoNC()
        Dim wsDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim numNC As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoNCParcialesProveedores _
                                (VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), 0, "0", "", "", vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, String.Empty,
                                  txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue,
                                  String.Empty, 0, String.Empty, String.Empty, Nothing, txtobservacionNC.Text, vindFactNueva, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            ' Example: a return of 15 puts "15" in txt_n_nc, loads the products and totals for
            ' note 15, and marks the note as new.
            If numNC = 0 And vISNCNueva <> True Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
            Else
                If numNC < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    If numNC = 0 Then
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else

                        grbdatoslinea.Enabled = True
                        txt_n_nc.Text = numNC.ToString
                        txtsucursal.Text = vConsultaSucursal
                        txtterminal.Text = vConsultaTerminal
                        txtubicacion.Text = vConsultaLocalizacion
                        ' Print, email and Hacienda sending stay disabled until the note is saved
                        ' and issued.
                        txtplazocredito.Enabled = False
                        btnImprimir.Enabled = False
                        btnenviaremail.Enabled = False
                        btEnviarHacienda.Enabled = False
                        ' Products are loaded before the totals, and the totals query reads the
                        ' same note number from txt_n_nc.
                        CargarProductosNC(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))
                        traertarifastotalesNC()
                        ' Setting this makes CBMotivosNC_SelectionChangeCommitted skip all later
                        ' reason changes.
                        vISNCNueva = True
                        btnEmitir.Text = "GUARDAR | EMITIR"
                        txtcodpro.Focus()
                    End If
                End If
            End If
        Catch ex0 As TimeoutException
            ' Only timeout, fault and communication errors are handled; any other exception goes
            ' back to the caller.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsDatos.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this Catch must stay ahead of
            ' the CommunicationException one for this message to be shown.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDatos.Abort()
        Catch ex2 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDatos.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product search dialog and copies its code, location and untaxed price. It then
    ''' clears quantity, discount and exemption so the next line starts clean, and enables adding.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        Dim frmbuscarpro As New frmBusquedaProduFactUbica
        frmbuscarpro.ShowDialog()
        ' The dialog's values are read after ShowDialog returns and before Dispose, while the form
        ' object still holds them.
        txtcodpro.Text = frmbuscarpro.valuePro
        vLocalizacion = frmbuscarpro.valueLocali
        txtprecio.Text = frmbuscarpro.valpreciosinim
        frmbuscarpro.Dispose()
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
    ''' Role "03" needs another user's authorization to edit discount, price and tax exemption;
    ''' other roles get the fields directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        If VariablesLocales.UsuarioRol = "03" Then
            Dim frm4 As New LoginAutorizacion
            ' The value is set to "03" before the login dialog. If it is still "03" afterwards,
            ' the dialog did not record a higher authorizer, and the fields stay locked.
            VariablesLocales.UsuarioRolAutorizador = "03"
            frm4.ShowDialog()
            frm4.Dispose()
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
    ''' Fetches the totals for the note in txt_n_nc against the invoice in txtDocu at the queried
    ''' location. It writes five labels in "N2" format, so 1234.5 becomes "1,234.50" with comma
    ''' grouping, and then refreshes the other-currency totals.
    ''' </summary>
    Private Sub traertarifastotalesNC()
        Dim wsDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' This is the same instance as wsDatos, since both come from Instancia.
            Dim wsToolsTotalesProvee As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsConsultaTotalesProveeNC As New DataSet
            dsConsultaTotalesProveeNC = wsToolsTotalesProvee.SelectNCTotalesProveedores(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, CInt(txt_n_nc.Text), CInt(txtDocu.Text))

            ' Reads only the first row of the first table. A missing row or a DBNull value raises
            ' an error that none of the three Catch blocks below handle.
            lblsubtotal1.Text = CDec(dsConsultaTotalesProveeNC.Tables(0).Rows(0)("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(dsConsultaTotalesProveeNC.Tables(0).Rows(0)("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(dsConsultaTotalesProveeNC.Tables(0).Rows(0)("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(dsConsultaTotalesProveeNC.Tables(0).Rows(0)("MONIMPUESTO")).ToString("N2")
            ' btEnviarHacienda_Click checks this label's text to decide whether the note has
            ' products.
            lbltotaltotal.Text = CDec(dsConsultaTotalesProveeNC.Tables(0).Rows(0)("TOTALFINAL")).ToString("N2")
            CargarTotalesOtrasMonedas()

        Catch ex0 As TimeoutException
            ' Hiding the form and aborting the shared client leaves the labels with whatever
            ' values they held before the call.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsDatos.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDatos.Abort()
        Catch ex2 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDatos.Abort()
        End Try

    End Sub
End Class
