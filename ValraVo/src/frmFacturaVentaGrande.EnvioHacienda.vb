' Handles the large sales-invoice form's after-sale work: showing totals in a second currency,
' limiting the purchase-discount box to numbers with at most two decimals, printing, sending the
' invoice to Hacienda, emailing it and choosing an affiliate. The print, send and email handlers
' all get the same service client from FentabexToolsServiceClientInstance.Instancia, and each asks
' the user to pay through btnEmitir_Click when PagoguardadoP is false and the credit validations
' block the invoice. Sending stores the key and state in vverClaveHacienda and vverEstadoHacienda
' and rewrites lblHacienda. Printing reads that label to pick the ticket format, and the button
' states set after sending decide whether email is enabled.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports System.Threading

Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the second-currency total labels from the main total labels and the rate in
    ''' txttipocambio. When local and global currencies differ it multiplies, and when they match it
    ''' divides.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        ' This is a text comparison, so only the exact string "1.00" hides the second-currency
        ' totals; a rate typed as "1" or "1.0" still shows them. A non-numeric rate leaves the
        ' totals as they were.
        If Not IsNumeric(txttipocambio.Text) Then Exit Sub
        If txttipocambio.Text <> "1.00" Then
            ' Currencies differ, so each main total is multiplied by the rate: a subtotal of 100
            ' at rate 2.5 shows 250.00. The main total captions are relabelled with MonedaGlobal.
            If MonedaLocal <> MonedaGlobal Then 'no coinciden las monedas local con global 
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Blank totals become "0" so the CDec calls below get a number. This also writes
                ' "0" into the visible main labels.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If
                Dim vmonedaext As String
                ' If the selected currency is the global one, the second column shows the local
                ' currency. Otherwise it shows the selected currency.
                If txtmondeda.SelectedValue = MonedaGlobal Then 'coincide la monedal global con la global 
                    vmonedaext = MonedaLocal
                Else
                    vmonedaext = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = vmonedaext
                lblmonedaExtrangera1.Text = vmonedaext
                lblmonedaExtrangera5.Text = vmonedaext
                lblmonedaExtrangera3.Text = vmonedaext
                lblmonedaExtrangera4.Text = vmonedaext
                ' N2 rounds to two decimals and adds the current culture's group separator, so
                ' 1234.567 shows as "1,234.57" under an en-US culture.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else 'global es la misma que la local
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If
                gbtotalesmonedext.Visible = True
                ' In this branch the caption is always the selected currency, and the main
                ' captions Label26 and Label35 to Label38 are left unchanged.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString
                ' When local and global currencies are equal, totals are divided by the rate: 100
                ' at 2.5 shows 40.00. A rate of "0" passes the "1.00" check and leaves the totals
                ' as they were.
                If CDec(txttipocambio.Text) = 0 Then Exit Sub
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If

        Else
            ' Only the exact rate "1.00" hides the group, and the OM labels keep their last
            ' values.
            gbtotalesmonedext.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Enter adds the current line. The filter then lets through only digits, one decimal point and
    ''' Backspace, with at most two characters after the point.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Backspace is always allowed, even when two decimals already exist, so the user can still
        ' delete.
        If Convert.ToInt16(e.KeyChar).ToString() = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If
        Dim PuntoDecimal As Boolean = False
        Dim n As Integer = 0
        ' n counts the characters from the point onward, the point included.
        ' Math.Min(Increment(n), n - 1) returns n's value before the increment. For "12.34": the
        ' point takes n to 1 and '3' takes it to 2. At '4' the old value is 2, so the key is
        ' rejected. Any key is blocked once two characters follow the point, wherever the caret
        ' is.
        For i As Integer = 0 To txtdesccompra.Text.Length - 1
            If txtdesccompra.Text(i) = "."c Then PuntoDecimal = True
            If PuntoDecimal = True Then
                If Math.Min(Threading.Interlocked.Increment(n), n - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        ' The key code's string form is turned back into a number for these comparisons, so only
        ' codes 48 to 57 count as digits.
        If (Convert.ToInt16(e.KeyChar).ToString() >= Asc("0")) Then
            If (Convert.ToInt16(e.KeyChar).ToString() <= Asc("9")) Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' A second point is rejected. Every other character is swallowed, including Enter (13)
        ' after it has triggered the add above.
        If Convert.ToInt16(e.KeyChar).ToString() = Asc(".") Then
            e.Handled = PuntoDecimal
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Prints the current document with data fetched from the service. Printing needs the same
    ''' payment or credit check as sending and emailing.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        Dim vWSPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        If btnImprimir.Enabled = False Then ' permisos para los botones
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        Dim PermitirImpresion As Boolean = True ' si TRUE se emite la factura
        ' Printing is blocked only when no payment is saved and the active credit validations
        ' object to the invoice.
        If PagoguardadoP = False Then
            If ValidacionesCreditoFacturaActivas() Then ' se validan si existen parametros para permitir o no guardar o emitir la factura
                PermitirImpresion = False
            End If
        End If
        'FACTURACIÓN ELECTRÓNICA
        If PermitirImpresion = True Then
            'obtiene los datos de la factura y luego imprime
            Dim DatosFactura = vWSPV.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, txtDocu.Text)
            ' Table6 is dropped from the returned DataSet before the data reaches either ticket
            ' routine.
            DatosFactura.Tables.Remove(DatosFactura.Tables("Table6"))
            ' While lblHacienda still holds its own name, btEnviarHacienda_Click has not written a
            ' key into it, so the plain ticket prints. Otherwise the quick ticket prints with
            ' vverClaveHacienda.
            If (lblHacienda.Text = "lblHacienda") Then
                Call PrintTicket(DatosFactura, vPagaConLocal, vVueltoLocal, False)
            Else
                Call PrintTicketRapido(DatosFactura, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
            End If
        Else
            ' Answering Yes runs the emit/payment handler. The print is not retried afterwards.
            If MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends document type "01" to Hacienda. It first gets the key and state, then starts
    ''' asynchronous processing, and sets the labels, panels and buttons from the state it received.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim vWSPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            Dim CorreoCliente As Boolean
            Dim PermitirEnvio As Boolean = True ' si TRUE se emite la factura
            If Not PagoguardadoP Then
                If ValidacionesCreditoFacturaActivas() Then ' se validan si existen parametros para permitir o no guardar o emitir la factura
                    PermitirEnvio = False
                End If
            End If
            ' An empty string means the issuer's tax data is complete. The issuer data is fetched
            ' before this check either way and is passed to the key request.
            Dim mErrores As String = vWSPV.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim mdatoshacienda As DataTable
            Dim correoe_extra As String = String.Empty
            mdatoshacienda = vWSPV.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
            If mErrores = String.Empty Then
                If PermitirEnvio = True Then
                    'REALIZA EL PROCESO DE ENVÍO DE FACTURA
                    'si se especifica un correo extra para enviar
                    Dim res As Dictionary(Of String, String)
                    ' Recipients: the copy field first. For a named client, the client's email is
                    ' appended after a comma, or used alone if the copy field is empty. For the
                    ' generic client only the copy field is used, and the name sent is "Cliente".
                    If txtcopiaCorreo.Text <> String.Empty Then
                        correoe_extra = txtcopiaCorreo.Text
                        CorreoCliente = True
                    End If
                    Dim _nombreCliente As String
                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        _nombreCliente = "Cliente"
                    Else
                        If CorreoCliente Then
                            If vCorreoCliente <> String.Empty Then
                                correoe_extra += "," + vCorreoCliente
                            End If
                        Else
                            correoe_extra = vCorreoCliente
                        End If
                        _nombreCliente = txtnombreCliente.Text
                    End If
                    ' The branch is padded to 3 digits and the terminal to 5, so "7" becomes "007"
                    ' and "00007". This synchronous call returns a dictionary with "Clave" and
                    ' "Estado". The async call after it reuses that key and is not awaited, so the
                    ' UI below reflects the first call's state.
                    res = vWSPV.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"),
                            UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, correoe_extra, mdatoshacienda, _nombreCliente, ZonaHoraria, Usuario)
                    vWSPV.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"),
                            UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, correoe_extra, _nombreCliente, res("Clave"), ZonaHoraria, Usuario, True)
                    vverEstadoHacienda = res("Estado")
                    vverClaveHacienda = res("Clave")

                    ' With a key present, any of the six known states shows key and state and
                    ' locks the client and line panels. The update button appears only for the
                    ' three states that are still pending.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If
                    ' This table runs even when the key is empty. ENVIANDO, FIRMANDO and unknown
                    ' states leave send and ticket enabled so the user can retry, and only
                    ' ACEPTADO enables email. An unknown state also shows an error.
                    Select Case res("Estado")
                        Case "RECIBIDO", "PROCESANDO"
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
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error",
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question) = DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                ' The validation errors are listed to the user, along with the menu path where
                ' they can be fixed.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine +
                       Environment.NewLine + mErrores + Environment.NewLine + Environment.NewLine +
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." +
                       Environment.NewLine + "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch ex As TimeoutException
            ' Only WCF timeout, fault and communication exceptions are caught here, and each one
            ' aborts the shared client after the message. Other exception types leave the handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            vWSPV.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            vWSPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            vWSPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same recipient list and client name as the send and email handlers, under the
    ''' keys "Cliente" and "Correos". If any exception is swallowed, the function falls through and
    ''' returns Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim correos As String = String.Empty
        Dim CorreoCliente As Boolean
        Dim _Datoscorreo As New Dictionary(Of String, String)()
        Dim nombre_cliente As String
        Try
            If txtcopiaCorreo.Text <> String.Empty Then
                correos = txtcopiaCorreo.Text
                CorreoCliente = True
            End If
            'preguntar por el nombre del cliente
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombre_cliente = "Cliente"
            Else
                If CorreoCliente Then
                    If vCorreoCliente <> String.Empty Then
                        correos += "," + vCorreoCliente
                    End If
                Else
                    correos = vCorreoCliente
                End If
                nombre_cliente = txtnombreCliente.Text
            End If
            _Datoscorreo.Add("Cliente", nombre_cliente)
            _Datoscorreo.Add("Correos", correos)
            Return _Datoscorreo
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Opens the affiliate search with the invoice total and credit term, then copies the chosen
    ''' affiliate's limit, balance, days and code into form state.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        If btnAfiliados.Enabled = False Then ' permisos para los botones
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        Dim frm_afiliados As New frmBusquedaAfiliados
        ' "No aplica" passes 0 days. Otherwise the days come from the selected value of
        ' txtplazocredito, and a blank total passes 0.
        If txtplazocredito.Text = "No aplica" Then
            If lbltotaltotal.Text <> String.Empty Then
                frm_afiliados.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                frm_afiliados.SetTotal(0D, 0)
            End If
        Else
            frm_afiliados.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If
        frm_afiliados.ShowDialog()
        ' The label is written before the check. An empty code clears it and sets vAfiliado to
        ' False, but the limit, balance and days from an earlier pick are left as they were.
        lblAfiliado.Text = "AFILIADO: " + frm_afiliados.valueCodigoAfiliado + " - " + frm_afiliados.valueNombreCliente
        If (frm_afiliados.valueCodigoAfiliado <> String.Empty) Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = frm_afiliados.valueLimiteAfiliado
            vSaldoAfiliado = frm_afiliados.valueSaldoeAfiliado
            vDiasAfiliado = frm_afiliados.valueDiasAfiliado
            vCodigoAfiliado = frm_afiliados.valueCodigoAfiliado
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
    ''' Emails the document. It uses the simplified notification when the regime has no Hacienda
    ''' record to attach, and otherwise the full notification with the stored XML and Hacienda
    ''' response.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim vWSPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            'FACTURACIÓN ELECTRÓNICA
            Dim PermitirEnvio As Boolean = True ' si TRUE se emite la factura
            If PagoguardadoP = False Then

                If Utils.ValidacionesCreditoFacturaActivas Then ' se validan si existen parametros para permitir o no guardar o emitir la factura
                    PermitirEnvio = False
                End If
            End If

            If PermitirEnvio = True Then     'REALIZA EL PROCESO DE ENVÍO DE FACTURA
                Dim correos As String = String.Empty
                Dim CorreoCliente As Boolean
                Dim result As Boolean
                If txtcopiaCorreo.Text <> String.Empty Then
                    correos = txtcopiaCorreo.Text
                    CorreoCliente = True
                End If

                Dim nombre_cliente As String
                'preguntar por el nombre del cliente
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombre_cliente = "Cliente"
                Else
                    If CorreoCliente = True Then
                        If vCorreoCliente <> String.Empty Then
                            correos += "," + vCorreoCliente
                        End If
                    Else
                        correos = vCorreoCliente
                    End If
                    nombre_cliente = txtnombreCliente.Text
                End If

                If correos = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información",
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim docHacienda As DataTable
                docHacienda = vWSPV.SelectDocumentoHacienda(id_cliente_ws, txtDocu.Text)
                Dim datoshacienda As DataTable
                datoshacienda = vWSPV.ObtenerDatosEmisor(id_cliente_ws)
                ' SimplificadoSinHacienda, or SimplificadoConHacienda with no stored record, sends
                ' the simplified mail. The document number is passed twice, along with the current
                ' local time as a string.
                If (UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And
                     docHacienda.Rows.Count = 0)) Then
                    result = vWSPV.NotificationMailSimplificado("01", correos, txtDocu.Text, txtDocu.Text,
                                        DateTime.Now.ToString(), datoshacienda, nombre_cliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                Else
                    ' Every other case needs a stored record that is not RECHAZADO. Only the first
                    ' row's XML, response, consecutive, send date, state and key are forwarded.
                    If docHacienda.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información",
                                 MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        If docHacienda.Rows(0)("estado") = "RECHAZADO" Then
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información",
                                 MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            result = vWSPV.NotificationMail("01", correos, txtDocu.Text, docHacienda.Rows(0)("xml_documento"),
                                        docHacienda.Rows(0)("xml_respuesta_hacienda"), docHacienda.Rows(0)("num_consecutivo"),
                                        docHacienda.Rows(0)("fecha_envio"), docHacienda.Rows(0)("estado"), docHacienda.Rows(0)("clave"),
                                        datoshacienda, nombre_cliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                        End If
                    End If
                End If
                ' A False result from the service shows the error message and does not retry.
                If result = True Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información",
                             MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 0000 0000",
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            ' Any exception aborts the shared client before the message shows the exception text.
            vWSPV.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 0000 0000." + Environment.NewLine + Environment.NewLine + "Se ha producido un inconveniente: " +
                        Environment.NewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter in the product code box adds the product and returns focus to the box for the next
    ''' code.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub
End Class
