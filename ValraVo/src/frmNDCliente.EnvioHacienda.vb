' Drives the debit-note screen's work against the remote tool service: it loads payment history,
' creates the note header, submits the note to Hacienda and e-mails it to the customer. Each
' method takes the shared service client instance rather than creating its own.
' PrepararPantallaNotaDebito validates issuer data and ownership, then calls CargarEncabezadoNC,
' which creates the note, writes its number into txt_n_nc and sets vISNCNueva.
' btEnviarHacienda_Click and btnenviaremail_Click share form-level state (vIdNotaCredito,
' vClaveReferencia, vCorreoCliente) and enable or disable each other's buttons according to the
' returned Hacienda state. On service errors most handlers hide the form and abort the channel.
Imports System.Linq
Imports System.ServiceModel
Imports System.Environment
Partial Public Class frmNDCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fetches the payment history of the document whose number is in txtDocu and binds the first
    ''' returned table to the grid. Only timeout, fault and communication exceptions are handled
    ''' here, so a non-numeric txtDocu makes CInt throw out to the caller.
    ''' </summary>
    Sub CargarHistoricoPagos()
        Dim CanalWSPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim CanalWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            Dim idDocu As Integer = CInt(txtDocu.Text)
            dts = CanalWS.SelectHistoricosPagos(id_cliente_ws, idDocu)
            DGVHistorypagos.DataSource = dts.Tables(0)
        Catch exTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the channel down at once; a channel left faulted by a WCF error cannot
            ' be closed gracefully.
            CanalWSPV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            CanalWSPV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            CanalWSPV.Abort()
        Finally
        End Try

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
    End Sub

    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click

        ' Or evaluates both sides, and the handler continues only when both branch and terminal
        ' match the logged-in user exactly as strings. For example, branch "2" against "2" with
        ' terminal "1" against "3" is blocked. The text comparison also treats "2" and "002" as
        ' different, unlike the zero-padded values sent later.
        If Not txtsucursal.Text = UsuarioSucursal Or Not txtterminal.Text = UsuarioTerminal Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
            Exit Sub
        End If

        Dim CanalWSPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' "0" in vClaveReferencia marks a referenced document that has no Hacienda key yet, so
            ' nothing is sent.
            If vClaveReferencia = "0" Then
                MessageBox.Show("La Nota de Débito no puede ser enviada, ya que, el documento al cual hace referencia no se ha enviado a Hacienda.", "Error",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else

                ' The referenced document's type and send date are read from Rows(0). An empty
                ' result raises an exception that the general handler below catches, which hides
                ' the form. The reference insert must return True before any e-mail or submission
                ' step runs.
                Dim dtDocuHaciendaPorClave As DataTable = CanalWSPV.SelectDocumentoHaciendaPorClave(id_cliente_ws, vClaveReferencia)

                'Crear referencia de NC Ajuste al doc (Factura de Origen)
                If CanalWSPV.InsertDocumentoReferenciaND(id_cliente_ws, vIdNotaCredito, CStr(dtDocuHaciendaPorClave.Rows(0)("id_tipo_documento")), vClaveReferencia,
                                                         CStr(dtDocuHaciendaPorClave.Rows(0)("fecha_envio")), CStr(CBMotivosNC.SelectedValue), txtobservacionNC.Text,
                                                         Usuario, ZonaHoraria) = True Then

                    Dim dtDatosEmpresaEmisor As DataTable
                    Dim ieSC_Correo As String = String.Empty
                    ' Starts False and becomes True only when the copy field has text; it decides
                    ' whether the customer address is appended to the copy list or replaces it.
                    Dim ieSC_StatusCorreo As Boolean

                    dtDatosEmpresaEmisor = CanalWSPV.ObtenerDatosEmisor(id_cliente_ws)

                    ' This is the customer name passed to the service, not an address: "Cliente"
                    ' for the generic customer, otherwise the name in txtnombreCliente.
                    Dim vvCorreoCliente As String

                    'Verificar si el In Exactus es verdadero o sea la factura es desde Exactus, para obtener el correo y si hay correo de copia
                    If Not txtcopiaCorreo.Text = String.Empty Then
                        ieSC_Correo = txtcopiaCorreo.Text
                        ieSC_StatusCorreo = True
                    End If

                    ' For the generic customer, the stored customer address is never added, so
                    ' only the copy field can supply recipients. Otherwise, copy "a@x" with
                    ' customer "b@y" gives "a@x,b@y", and an empty copy field gives just "b@y".
                    ' vCorreoCliente is form-level state, last filled by btnenviaremail_Click or
                    ' elsewhere, not read fresh here.
                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        vvCorreoCliente = "Cliente"
                    Else
                        If ieSC_StatusCorreo Then
                            'Concatenar el correo CC del reporte al correo que tiene el cliente
                            If Not vCorreoCliente = String.Empty Then
                                ieSC_Correo += "," & vCorreoCliente
                            End If
                        Else
                            ieSC_Correo = vCorreoCliente
                        End If
                        vvCorreoCliente = txtnombreCliente.Text
                    End If

                    ' The stored recipient list is only overwritten when at least one address was
                    ' gathered.
                    If Not (ieSC_Correo = String.Empty) Then
                        CanalWSPV.ActualizaCorreoDocumento(id_cliente_ws, CInt(txtDocu.Text), ieSC_Correo, ConstNotaDebito, Usuario, ZonaHoraria)
                    End If

                    ' Branch and terminal are zero-padded to 3 and 5 digits, so "1" becomes "001"
                    ' and "00001". The returned key is then handed to the asynchronous processing
                    ' call.
                    Dim dsDatosHacienda = CanalWSPV.ObtenerClaveFacturaYEstado(id_cliente_ws, CStr(vIdNotaCredito), ConstNotaDebito, UsuarioSucursal.PadLeft(3, "0"c),
                                                                             UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, ieSC_Correo,
                                                                             dtDatosEmpresaEmisor, String.Empty, ZonaHoraria, Usuario)
                    ' The returned task is not awaited. The state shown below is the one
                    ' ObtenerClaveFacturaYEstado returned before this processing finishes.
                    CanalWSPV.ProcesarDocHaciendaSFAsync(id_cliente_ws, CStr(vIdNotaCredito), ConstNotaDebito, UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c),
                                                                                              String.Empty, String.Empty, ieSC_Correo, vvCorreoCliente, dsDatosHacienda("Clave"), ZonaHoraria, Usuario, True)

                    ' Kept in form fields so other code on the form can read the last key and
                    ' state.
                    vverEstadoHacienda = dsDatosHacienda("Estado")
                    vverClaveHacienda = dsDatosHacienda("Clave")

                    If Not vverClaveHacienda = String.Empty Then
                        ' The label is shown only for these six states and a non-empty key.
                        ' ENVIANDO, FIRMANDO and unknown states leave the label as it was.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                'Mostrar estado Hacienda
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                        End Select
                    End If

                    'Lógica de cmabios dinámicos
                    Select Case dsDatosHacienda("Estado")
                        ' Once the authority has the note (RECIBIDO through CONSULTANDO),
                        ' resending is disabled. E-mail is enabled only for ACEPTADO. ENVIANDO and
                        ' FIRMANDO keep sending enabled for a retry, and any unlisted state also
                        ' shows an error.
                        Case "RECIBIDO"
                            'ya se envió al Min Hacienda y está en estado de procesar
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False

                        Case "PROCESANDO"
                            'ya se envió al Min Hacienda y está en estado de procesar
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False

                        Case "ACEPTADO"
                            'la factura fue aceptada por el Min Hacienda
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = True

                        Case "RECHAZADO"
                            'la factura fué rechazada por el Min Hacienda
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False

                        Case "ERROR"
                            'la factura fué rechazada porque tiene un error
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False

                        Case "CONSULTANDO"
                            'la factura está en estado de consulta, vamos a esperar al proximo ciclo
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False

                        Case "ENVIANDO"
                            'la factura está en estado de enviar
                            Me.btEnviarHacienda.Enabled = True
                            Me.btnenviaremail.Enabled = False

                        Case "FIRMANDO"
                            'la factura está en estado de firma digital
                            Me.btEnviarHacienda.Enabled = True
                            Me.btnenviaremail.Enabled = False

                        Case Else
                            Me.btEnviarHacienda.Enabled = True
                            Me.btnenviaremail.Enabled = False
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select

                Else
                    ' Reached when the reference insert returns False; nothing is submitted.
                    MessageBox.Show("No se pudo guardar la información del documento al cual hace referencia la nota de crédito.", "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        Catch ex As Exception
            ' Every exception, including missing rows or columns, lands here, hides the form and
            ' aborts the shared channel.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & NewLine & ex.Message)
            Me.Hide()
            CanalWSPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the recipient list from the stored document, saves it, and sends the note by mail.
    ''' The regime and the stored Hacienda row decide which mail call is used.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim CanalWSPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim Rep_Envio As Boolean
            Dim ieSC_Correo As String = String.Empty
            Dim ieSC_StatusCorreo As Boolean
            Dim vvCorreoCliente As String

            ' The returned DataSet must hold at least eight tables; table 7, row 0 supplies the
            ' customer's "correo" and "correos_copia" columns.
            Dim dtDocumentosHacienda As DataSet = CanalWSPV.ProcesoImprimirTicket(id_cliente_ws, CInt(txtDocu.Text))

            'Obtener correo del cliente
            If dtDocumentosHacienda.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(dtDocumentosHacienda.Tables(7).Rows(0)("correo")) AndAlso
                dtDocumentosHacienda.Tables(7).Rows(0)("correo") <> "" Then
                ' This overwrites the form-level vCorreoCliente, which btEnviarHacienda_Click
                ' later reuses.
                vCorreoCliente = CStr(dtDocumentosHacienda.Tables(7).Rows(0)("correo"))
            Else
                vCorreoCliente = String.Empty
            End If

            'Obtener los correos de copia
            If dtDocumentosHacienda.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(dtDocumentosHacienda.Tables(7).Rows(0)("correos_copia")) AndAlso
                dtDocumentosHacienda.Tables(7).Rows(0)("correos_copia") <> "" Then
                'Si ya tiene un correo en la posicion 0 como resultado de la consulta anterior
                If vCorreoCliente = String.Empty Then
                    ' Copy addresses are appended after the main address. For example, correo
                    ' "c@z" with correos_copia "d@z" gives "c@z,d@z"; with no correo, only the
                    ' copies are used.
                    vCorreoCliente = CStr(dtDocumentosHacienda.Tables(7).Rows(0)("correos_copia"))
                Else
                    'Como ya tiene un correo se concatena (con coma) y el correo de copia
                    vCorreoCliente = CStr(vCorreoCliente + "," + dtDocumentosHacienda.Tables(7).Rows(0)("correos_copia"))
                End If
            End If


            'Verificar si el In Exactus es verdadero o sea la factura es desde Exactus, para obtener el correo y si hay correo de copia
            If Not txtcopiaCorreo.Text = String.Empty Then
                ieSC_Correo = txtcopiaCorreo.Text
                ieSC_StatusCorreo = True
            End If

            ' Same merging rule as in btEnviarHacienda_Click: the generic customer gets only the
            ' copy field, while others get the copy field followed by the stored addresses.
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                vvCorreoCliente = "Cliente"
            Else
                If ieSC_StatusCorreo Then
                    'Concatenar el correo CC del reporte al correo que tiene el cliente
                    If Not vCorreoCliente = String.Empty Then
                        ieSC_Correo += "," & vCorreoCliente
                    End If
                Else
                    ieSC_Correo = vCorreoCliente
                End If
                vvCorreoCliente = txtnombreCliente.Text
            End If

            'Si no hay correo del cliente y no hay correo de copia en el combo
            If ieSC_Correo = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información",
                                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CanalWSPV.ActualizaCorreoDocumento(id_cliente_ws, CInt(txtDocu.Text), ieSC_Correo, "04", Usuario, ZonaHoraria)

                'Recuperando el documento del emisor de acuerdo al id_cliente 
                Dim tbDocuHacienda As DataTable = CanalWSPV.SelectDocumentoHacienda(id_cliente_ws, vIdNotaCredito)

                'Datos del Emisor
                Dim dtDatosEmpresaEmisor As DataTable = CanalWSPV.ObtenerDatosEmisor(id_cliente_ws)

                'Enviar email al Cliente con la factura adjunta
                If UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And tbDocuHacienda.Rows.Count = 0) Then
                    'Permite pre-facturar para el regimen simplificado con o sin Hacienda
                    Rep_Envio = CanalWSPV.NotificationMailSimplificado(ConstNotaDebito, ieSC_Correo, CStr(vIdNotaCredito), CStr(vIdNotaCredito), Date.Now.ToString, dtDatosEmpresaEmisor, vvCorreoCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                Else
                    ' Reached for regimes other than the two simplified ones handled above. The
                    ' full mail needs a stored Hacienda row, so an unsent document is reported
                    ' instead. SimplificadoSinHacienda, or SimplificadoConHacienda with no row,
                    ' goes through the simplified mail, which passes the note id for both number
                    ' arguments and the current time as the date.
                    If tbDocuHacienda.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        If tbDocuHacienda.Rows(0)("estado") = "RECHAZADO" Then
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' The full mail attaches the stored signed XML and Hacienda's
                            ' response, together with consecutive number, send date, state and
                            ' key, all taken from the first row.
                            Rep_Envio = CanalWSPV.NotificationMail(ConstNotaDebito, ieSC_Correo, CStr(vIdNotaCredito), CStr(tbDocuHacienda.Rows(0)("xml_documento")),
                                                                CStr(tbDocuHacienda.Rows(0)("xml_respuesta_hacienda")),
                                                                CStr(tbDocuHacienda.Rows(0)("num_consecutivo")), CStr(tbDocuHacienda.Rows(0)("fecha_envio")),
                                                                CStr(tbDocuHacienda.Rows(0)("estado")), CStr(tbDocuHacienda.Rows(0)("clave")),
                                                                dtDatosEmpresaEmisor, vvCorreoCliente, "RPTNotaDebito", id_cliente_ws, Usuario, ZonaHoraria) 'Envia el correo al cliente
                        End If
                    End If
                End If

                ' Rep_Envio is True only when one of the two mail calls reported success.
                If Rep_Envio Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        Catch ex As Exception
            ' The channel is aborted before the message so that the next call does not reuse a
            ' faulted client; the form stays open here.
            CanalWSPV.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5555 0100." & NewLine & NewLine & "Se ha producido un inconveniente: " & NewLine & ex.Message, "Error",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only before a note has been created (vISNCNueva False). When opened from the invoice
    ''' screen, it requires an empty result from ValidarDatosEmpresa, meaning the issuer data is
    ''' complete, plus the same branch and terminal ownership rule, before creating the header. From
    ''' any other origin, line entry is disabled.
    ''' </summary>
    Sub PrepararPantallaNotaDebito()
        Dim CanalWSPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        If vISNCNueva = False Then
            If CBool(IIf(pantallaOrigen = "Factura", True, False)) Then
                Dim vDatosF As String = CanalWSPV.ValidarDatosEmpresa(id_cliente_ws)
                If vDatosF = String.Empty Then

                    If Not txtsucursal.Text = UsuarioSucursal Or Not txtterminal.Text = UsuarioTerminal Then
                        MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                        Exit Sub
                    End If
                    CargarEncabezadoNC()
                Else
                    MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & vDatosF &
                           Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  " &
                           "para ingresar los datos requeridos." & Environment.NewLine &
                           "Estos cambios solo los puede realizar el administrador del sistema.")
                    ' Any listed inconsistency closes this form, so no note can be started until
                    ' the issuer data is completed.
                    MyBase.Dispose()

                End If
                txtcodpro.Focus()
                txtcodpro.Focus()
            Else
                grbdatoslinea.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the service to create the partial debit note for the document in txtDocu and interprets
    ''' the returned integer. A positive value is the new note's number, which prepares the screen
    ''' for line entry.
    ''' </summary>
    Public Sub CargarEncabezadoNC()

        Dim CanalWSPV As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            'aqui va la base de datos

            'declaramos la variable
            Dim idFactClientes As Integer

            ' Most arguments are fixed placeholders (0, "0", empty strings, 0D); only the
            ' document, user location, payment form, reason, observation and vindFactNueva carry
            ' data from the form.
            idFactClientes = FentabexToolsServiceClientInstance.Instancia.ProcesoNDParciales(id_cliente_ws, CInt(txtDocu.Text), 0, "0", "", "", UsuarioSucursal,
                                                                                    UsuarioTerminal, UsuarioUbicacion, "", CStr(txtFormaPago.SelectedValue),
                                                                                      CStr(CBMotivosNC.SelectedValue), "", 0, "", "", 0D, txtobservacionNC.Text,
                                                                                      vindFactNueva, Nothing, ZonaHoraria, Usuario)

            ' A return of 0 before a note exists means the invoice already has an annulment note.
            ' A negative value is an error and closes the form. A return of 0 once vISNCNueva is
            ' True counts as success, which PrepararPantallaNotaDebito never reaches because it
            ' only calls this while vISNCNueva is False.
            If idFactClientes = 0 And vISNCNueva = False Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
            ElseIf idFactClientes < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf idFactClientes = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                grbdatoslinea.Enabled = True
                ' CargarProductosNC reads the number back from txt_n_nc, so this assignment must
                ' come first.
                txt_n_nc.Text = idFactClientes.ToString

                txtsucursal.Text = UsuarioSucursal
                txtterminal.Text = UsuarioTerminal
                txtubicacion.Text = UsuarioUbicacion

                ' Printing, mailing and sending stay disabled until the new note is emitted.
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False

                CargarProductosNC(id_cliente_ws, CInt(txt_n_nc.Text))
                traertarifastotalesND()

                ' Setting the flag makes PrepararPantallaNotaDebito skip header creation on later
                ' calls, so the service is not asked to create a second note.
                Me.vISNCNueva = True
                btnEmitir.Text = ("GUARDAR | EMITIR")

                txtcodpro.Focus()


            End If
        Catch exTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            CanalWSPV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            CanalWSPV.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            CanalWSPV.Abort()
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Opens the product search modally in "ND" mode, then copies the chosen code, location and
    ''' price back. It resets quantity, discount and exemption so that no values from an earlier
    ''' line carry over.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ' The UI does not raise Click for a disabled button, so this guard only matters when the
        ' handler is called directly.
        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        Else
            Dim buscarCaBys As New frmBusquedaProduFactUbica
            buscarCaBys.pantallaBusqueda = "ND"
            buscarCaBys.ShowDialog()
            txtcodpro.Text = buscarCaBys.valuePro
            vLocalizacion = buscarCaBys.valueLocali
            ' CStr formats the price with the current culture, so the decimal separator follows
            ' the machine's settings.
            txtprecio.Text = CStr(buscarCaBys.valpreciosinim)
            btn_agregarPro.Enabled = True
            btn_quitarPro.Enabled = False
            txtcodpro.Enabled = True
            txtCantidad.Enabled = True
            txtCantidad.Text = ""
            txtdesccompra.Text = ""
            cbk_exonerarimp.Checked = False
            txtcodpro.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the discount, price and exemption fields. Role "03" needs an authorization login
    ''' first; other roles get the fields directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click

        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If


        If UsuarioRol = "03" Then
            Dim loginAuto As New LoginAutorizacion
            ' The value is preset to "03" before the dialog. The code treats it still being "03"
            ' afterwards as a denial and locks the fields.
            UsuarioRolAutorizador = "03"
            loginAuto.ShowDialog()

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
        ' Focus moves to quantity whether or not the fields were unlocked.
        txtCantidad.Focus()


    End Sub

End Class
