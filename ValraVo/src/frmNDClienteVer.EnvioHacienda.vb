' Handles the Hacienda side of the debit note form: sending the note for electronic receipt,
' emailing it to the customer, starting a blank note from a chosen motive, and loading its
' products and totals. Each handler takes the shared service client from the Instancia property
' and works through remote calls, reading form fields and class-level values such as
' vIdNotaCredito, vCorreoCliente and vISNCNueva. Choosing a motive leads to CargarEncabezadoNC,
' which creates the note, fills its totals through traertarifastotalesNC and sets vISNCNueva.
' Sending later needs a non-zero total in lbltotaltotal. The Hacienda state returned by the send
' decides which of the send and email buttons stay enabled.
Imports System.Drawing.Text
Imports System.Data.SqlClient
Imports ValraVo.AccesoLocalDB
Imports System.ServiceModel
Partial Public Class frmNDClienteVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the note in a fixed order: guard checks, record the referenced document, settle the
    ''' email recipients, obtain key and state, start processing, then show the state on the form.
    ''' Any exception in the service steps ends in the catch block.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click

        ' The condition holds when the total label is empty, "0" or "0.00". traertarifastotalesNC
        ' writes totals with N2, so a zero total shows as "0.00" under a dot-decimal culture.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00") Then
            MsgBox("La Nota de debito esta sin productos : Se Recomienda hacerla nuevamente.", MsgBoxStyle.OkOnly)
        Else
            ' The branch and terminal on the note, filled by CargarEncabezadoNC, must both match
            ' the logged-in user's; if either differs, nothing is sent.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de debito y enviarla a Hacienda", MsgBoxStyle.OkOnly)
            Else
                Dim Valravo2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                ' resultado is not the send outcome here; it becomes True only when a typed copy
                ' address exists and is read as that flag when the recipients are merged.
                Dim resultado As Boolean
                Try
                    ' Any value other than "0" in vClaveReferencia stops the send before any
                    ' service call.
                    If vClaveReferencia <> "0" Then
                        MessageBox.Show("La Nota de Débito no puede ser enviada, ya que, el documento al cual hace referencia ya fue enviado a Hacienda.",
                                        "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        Dim tableReferencia As DataTable
                        Dim docuReferencia As Boolean
                        ' The referenced invoice is looked up by vClaveReferFactura and Rows(0) is
                        ' read directly, so an empty result throws and lands in the catch block
                        ' before anything is inserted.
                        tableReferencia = Valravo2.SelectDocumentoHaciendaPorClave(VariablesLocales.id_cliente_ws, vClaveReferFactura)
                        ' Stores the link to the invoice using its document type and send date
                        ' plus the selected motive and observation. A False result skips the rest
                        ' of the send and shows the error in the Else branch.
                        docuReferencia = Valravo2.InsertDocumentoReferenciaND(VariablesLocales.id_cliente_ws, vIdNotaCredito, tableReferencia.Rows(0).Item("id_tipo_documento"),
                                                                             vClaveReferFactura, tableReferencia.Rows(0).Item("fecha_envio"), CBMotivosNC.SelectedValue,
                                                                             txtobservacionNC.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                        If docuReferencia = True Then
                            Dim respuesta As Dictionary(Of String, String)
                            Dim dsEmisor As DataTable
                            Dim correos_copia As String = String.Empty
                            dsEmisor = Valravo2.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                            If txtcopiaCorreo.Text <> String.Empty Then
                                correos_copia = txtcopiaCorreo.Text
                                resultado = True
                            End If
                            Dim usuario_receptor As String
                            'validacion del nombre para el envio del correo
                            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                                usuario_receptor = "Cliente"
                            Else
                                If resultado = True Then
                                    If vCorreoCliente <> String.Empty Then
                                        correos_copia = correos_copia & "," & vCorreoCliente
                                    End If
                                Else
                                    correos_copia = vCorreoCliente
                                End If

                                usuario_receptor = txtnombreCliente.Text
                            End If
                            'fin de la validacion del nombre para el envio del correo

                            If correos_copia <> String.Empty Then
                                'actualiza el correo en la tabla documentos para que pueda ser referenciado posteriormente
                                Valravo2.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, txtDocu.Text, correos_copia, "04", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            End If

                            ' Returns a dictionary that is read below by the keys "Clave" and
                            ' "Estado". Branch and terminal are zero-padded, for example "7"
                            ' becomes "007" and "12" becomes "00012".
                            respuesta = Valravo2.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, vIdNotaCredito, ConstNotaDebito, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c),
                                                                                   VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), "", "", correos_copia, dsEmisor, "", VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                            ' Must run after the key lookup because it takes respuesta("Clave").
                            ' It gets the same padded codes and recipients, plus the receptor
                            ' name.
                            Valravo2.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, vIdNotaCredito, ConstNotaDebito, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c),
                                                                   VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), "", "", correos_copia, usuario_receptor, respuesta("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                            ' The key and state are kept in class-level fields as well as shown in
                            ' the label.
                            vverEstadoHacienda = respuesta("Estado")
                            vverClaveHacienda = respuesta("Clave")
                            ' The label appears only when a key came back and the state is one of
                            ' these six. ENVIANDO, FIRMANDO or any other state leaves the label
                            ' unchanged.
                            If vverClaveHacienda <> String.Empty Then
                                Select Case vverEstadoHacienda
                                    Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                        lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                        lblHacienda.Visible = True
                                End Select
                            End If

                            ' Each of the six states shown above disables sending, and only
                            ' ACEPTADO enables email. ENVIANDO and FIRMANDO keep sending enabled
                            ' for another try. Any other state does the same and also shows an
                            ' error.
                            Select Case respuesta("Estado")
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
                            MessageBox.Show("No se pudo guardar la información del documento al cual hace referencia la nota de débito.", _
                                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    End If
                Catch ex As Exception
                    ' Any exception from the steps above, including a missing referenced row,
                    ' shows its message, hides this form and aborts the client.
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : " & Environment.NewLine & ex.Message)
                    Me.Hide()
                    Valravo2.Abort()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Emails the note. It builds the recipient list from the client's stored addresses and the
    ''' typed copy, saves that list on the document, then mails either the simplified notice or the
    ''' full Hacienda files, depending on regime and Hacienda state.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click

        Dim Valravo2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Resultado holds the mail call's outcome and stays False if neither mail call runs.
        Dim Resultado As Boolean
        Dim hayCopia As Boolean
        Dim usuario_receptor As String
        Try
            Dim correos_copia As String = String.Empty
            Dim ds As DataSet
            'Obtiene el correo del cliente 
            ds = Valravo2.ProcesoImprimirTicket(VariablesLocales.id_cliente_ws, txtDocu.Text)

            ' Table index 7 of the print dataset carries the client's "correo" and
            ' "correos_copia". Each is used only when a row exists and the value is neither DBNull
            ' nor empty. The null check comes first so the text comparison sees a real value.
            If ds.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables(7).Rows(0).Item("correo")) AndAlso ds.Tables(7).Rows(0).Item("correo") <> "" Then
                vCorreoCliente = ds.Tables(7).Rows(0).Item("correo")
            Else
                vCorreoCliente = String.Empty
            End If

            If ds.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables(7).Rows(0).Item("correos_copia")) AndAlso ds.Tables(7).Rows(0).Item("correos_copia") <> "" Then
                If vCorreoCliente = String.Empty Then
                    vCorreoCliente = ds.Tables(7).Rows(0).Item("correos_copia")
                Else
                    vCorreoCliente = vCorreoCliente + "," + ds.Tables(7).Rows(0).Item("correos_copia")
                End If
            End If

            'agregar el correo que digito el usuario
            If txtcopiaCorreo.Text <> String.Empty Then
                correos_copia = txtcopiaCorreo.Text
                hayCopia = True
            End If

            'validacion del nombre para el envio del correo
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                usuario_receptor = "Cliente"
            Else
                ' Same merge rule as in btEnviarHacienda_Click, with hayCopia in place of
                ' resultado. For a generic client the stored addresses are ignored.
                If hayCopia = True Then
                    If vCorreoCliente <> String.Empty Then
                        correos_copia = correos_copia & "," & vCorreoCliente
                    End If
                Else
                    correos_copia = vCorreoCliente
                End If

                usuario_receptor = txtnombreCliente.Text
            End If
            'fin de la validacion del nombre para el envio del correo

            If correos_copia = String.Empty Then
                ' When the merged list is empty, nothing is saved or mailed. That includes a
                ' generic client with no typed copy.
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.",
                                "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'actualiza el correo en la tabla documentos para que pueda ser referenciado posteriormente
                Valravo2.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, txtDocu.Text, correos_copia, "04", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                Dim Tabla As DataTable
                'Consulta el documento de Hacienda
                Tabla = Valravo2.SelectDocumentoHacienda(VariablesLocales.id_cliente_ws, vIdNotaCredito)

                Dim dsEmisor As DataTable
                dsEmisor = Valravo2.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

                ' And binds tighter than Or, so SimplificadoSinHacienda always takes the
                ' simplified mail, and SimplificadoConHacienda takes it only when no Hacienda
                ' record exists. Every other case goes through the Hacienda checks below.
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" And Tabla.Rows.Count = 0 Then
                    ' The note id is passed twice, and the current local time is passed as text
                    ' for the date.
                    Resultado = Valravo2.NotificationMailSimplificado(ConstNotaDebito, correos_copia, vIdNotaCredito, vIdNotaCredito,
                                                        DateTime.Now.ToString, dsEmisor, usuario_receptor, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                Else
                    ' With no Hacienda record, or with state RECHAZADO, the handler exits before
                    ' mailing and skips the result message.
                    If Tabla.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.",
                                        "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else 'si está diferente de vacío
                        If Tabla.Rows(0).Item("estado") = "RECHAZADO" Then
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.",
                                            "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' The full notification carries the stored XML, Hacienda's response,
                            ' consecutive number, send date, state and key, all taken from the
                            ' first Hacienda row.
                            Resultado = Valravo2.NotificationMail(ConstNotaDebito, correos_copia, vIdNotaCredito,
                                                                         Tabla.Rows(0).Item("xml_documento"), Tabla.Rows(0).Item("xml_respuesta_hacienda"),
                                                                         Tabla.Rows(0).Item("num_consecutivo"), Tabla.Rows(0).Item("fecha_envio"),
                                                                         Tabla.Rows(0).Item("estado"), Tabla.Rows(0).Item("clave"),
                                                                         dsEmisor, usuario_receptor, "RPTNotaDebito", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        End If
                    End If
                End If

                If Resultado = True Then
                    MessageBox.Show("Correo enviado satisfactoriamente.",
                                    "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 2222 0000",
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        Catch ex As Exception
            ' Here the client is aborted before the message is shown, the reverse of the order in
            ' the send handler.
            Valravo2.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 2222 0000." & Environment.NewLine & Environment.NewLine &
                            "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only while no new note is in progress. Once CargarEncabezadoNC sets vISNCNueva, later
    ''' motive changes do nothing. Motive "01" only disables line entry. Any other motive creates
    ''' the blank note after confirmation and the cash box and company checks.
    ''' </summary>
    Private Sub CBMotivosNC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBMotivosNC.SelectionChangeCommitted

        Dim Valravo2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        If vISNCNueva = True Then

        Else
            Dim codconsult As String = ""

            If CBMotivosNC.SelectedValue <> "01" Then


                Dim resulta As MsgBoxResult
                resulta = MsgBox("Desea Crear una Nota de Débito (NC) en blanco?", MsgBoxStyle.YesNo)
                If resulta = MsgBoxResult.Yes Then


                    ' If validarCajaUsuario returns Nothing, the handler ends. "CIERRE DIARIO" and
                    ' "CERRADA" both dispose this form after offering the closing dialog or
                    ' showing the opening dialog. Any other value goes on to the company data
                    ' check.
                    codconsult = validarCajaUsuario()
                    If codconsult Is Nothing Then Exit Sub

                    If codconsult = "CIERRE DIARIO" Then
                        Dim result As MsgBoxResult = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                        If result = MsgBoxResult.Yes Then
                            Dim frmNS As New frmCierreCajaUsuario
                            frmNS.ShowDialog()
                        End If
                        ' The form is disposed whether or not the daily closing was carried out.
                        MyBase.Dispose()
                        Exit Sub
                    ElseIf codconsult = "CERRADA" Then
                        MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                        Dim frmNS As New frmAperturaCaja
                        frmNS.ShowDialog()
                        MyBase.Dispose()
                    Else
                        Dim isvalid As String = ""
                        ' An empty string means the company data is complete. Otherwise the
                        ' returned text lists the problems, and the form is disposed without
                        ' creating a note.
                        isvalid = Valravo2.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
                        If isvalid = String.Empty Then
                            Call CargarEncabezadoNC()
                        Else
                            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & isvalid &
                                   Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." &
                                   Environment.NewLine & "Estos cambios solo los puede realizar el administrador del sistema.")
                            MyBase.Dispose()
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
    ''' Creates the note header on the service from the source document, branch, terminal, location,
    ''' payment form, motive and observation. It then reads the integer result: zero or negative
    ''' means no new note, and a positive value is the new note number.
    ''' </summary>
    Sub CargarEncabezadoNC()
        Dim toolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim resulproce As Integer
        Try
            ' The call goes straight through the Instancia property, while the catch clauses abort
            ' through toolsService.
            resulproce = FentabexToolsServiceClientInstance.Instancia.ProcesoNCParciales(
                                        VariablesLocales.id_cliente_ws,
                                        txtDocu.Text,
                                        0,
                                        "0",
                                        "",
                                        "",
                                        vConsultaSucursal,
                                        vConsultaTerminal,
                                        vConsultaLocalizacion,
                                        "",
                                        txtFormaPago.SelectedValue,
                                        CBMotivosNC.SelectedValue,
                                        "", 0, "", "",
                                        0, txtobservacionNC.Text, vindFactNueva,
                                        Nothing,
                                        VariablesLocales.ZonaHoraria,
                                        VariablesLocales.Usuario)
            ' The order of tests matters. Zero with vISNCNueva False is tested first, so the
            ' success message is reached only for zero while a new note is already in progress. A
            ' negative value closes the form.
            If resulproce = 0 And vISNCNueva = False Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
            ElseIf resulproce < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf resulproce = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                ' Positive example: 125 becomes txt_n_nc "125". The products and totals for that
                ' number load before vISNCNueva is set, and from then on motive changes have no
                ' effect.
                grbdatoslinea.Enabled = True

                txt_n_nc.Text = resulproce.ToString

                txtsucursal.Text = vConsultaSucursal
                txtterminal.Text = vConsultaTerminal
                txtubicacion.Text = vConsultaLocalizacion
                ' Credit term, print, email and send stay locked while the new note is being
                ' built.
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False

                CargarProductosNC(VariablesLocales.id_cliente_ws, txt_n_nc.Text)
                traertarifastotalesNC()
                vISNCNueva = True
                btnEmitir.Text = "GUARDAR | EMITIR"
                txtcodpro.Focus()
            End If
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            toolsService.Abort()
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            toolsService.Abort()
        Catch comex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema comunicación : commProblem")
            Me.Hide()
            toolsService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product search dialog and copies its chosen code and price into the form and its
    ''' location into vLocalizacion. Quantity, discount and exemption are reset so the line starts
    ''' fresh, with adding enabled and removing disabled.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else
            Dim frmbusproducMANUAL As New frmBusquedaProduFactUbica
            frmbusproducMANUAL.ShowDialog()

            txtcodpro.Text = frmbusproducMANUAL.valuePro
            vLocalizacion = frmbusproducMANUAL.valueLocali
            txtprecio.Text = frmbusproducMANUAL.valpreciosinim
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
    ''' Unlocks discount, price and exemption editing. Role "03" must pass LoginAutorizacion. The
    ''' authorizer role is preset to "03" before the dialog, so if the dialog leaves it unchanged
    ''' the fields are locked. Any other role unlocks them directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click

        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else
            If VariablesLocales.UsuarioRol = "03" Then
                Dim login As New LoginAutorizacion
                VariablesLocales.UsuarioRolAutorizador = "03"
                login.ShowDialog()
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
        End If

    End Sub

    ''' <summary>
    ''' Shows the note's totals from the first row of the first table returned by SelectNDTotales,
    ''' each formatted with N2, for example 1234.5 as "1,234.50" under an en-US style culture.
    ''' lbltotaltotal is the value btEnviarHacienda_Click tests for zero.
    ''' </summary>
    Private Sub traertarifastotalesNC()

        Dim Valravo2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The calls go through toolsService, while the catch clauses abort through Valravo2.
            ' Both come from the Instancia property.
            Dim toolsService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = toolsService.SelectNDTotales(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, txt_n_nc.Text, txtDocu.Text)

            ' CDec throws on a DBNull value, and that error is not one of the three caught types,
            ' so it reaches the caller.
            lblsubtotal1.Text = CDec(ds.Tables(0).Rows(0).Item("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(ds.Tables(0).Rows(0).Item("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(ds.Tables(0).Rows(0).Item("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(ds.Tables(0).Rows(0).Item("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(ds.Tables(0).Rows(0).Item("TOTALFINAL")).ToString("N2")

            ' Totals in other currencies load only after all five labels are set.
            CargarTotalesOtrasMonedas()
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Valravo2.Abort()
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Valravo2.Abort()
        Catch comex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2222 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Valravo2.Abort()
        End Try

    End Sub
End Class
