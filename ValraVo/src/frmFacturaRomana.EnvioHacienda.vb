' Handles the money and sending side of an invoice form: it shows totals converted into a second
' currency, limits the discount box to a decimal number, picks an affiliate, reprints a stored
' invoice, and sends the invoice to Hacienda and by email. The print, send and email handlers all
' take the shared service client from the Instancia property and call the web service with
' id_cliente_ws and the document number in txtDocu. The send handler writes vverClaveHacienda,
' vverEstadoHacienda and the text of lblHacienda, and the print handler reads them to choose the
' ticket layout. The recipient list is built the same way in three places from txtcopiaCorreo and
' vCorreoCliente. In a regime that uses Hacienda, the email handler needs a stored record that was
' not rejected, and the send handler enables the email button only when the state is ACEPTADO.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

#Disable Warning IDE1006 ' Estilos de nombres
Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

#Enable Warning IDE1006 ' Estilos de nombres

    ''' <summary>
    ''' Muestra los totales en la moneda extranjera
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        ' The rate is compared as text, so the second-currency group is hidden only when the box
        ' reads exactly "1.00"; any other text, "1" included, goes on to the conversion.
        If txttipocambio.Text <> "1.00" Then
            ' When the local and global currencies differ, the totals are converted by multiplying
            ' by the rate. When they match, the else branch divides instead.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal


                ' Empty total labels are set to "0" so the CDec calls below have a number to
                ' convert. The zero is also written back into the visible labels.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"
                Dim vMonedaOtraConvertir As String
                ' The other currency is the selected one, unless the selected one is the global
                ' currency itself; in that case the local currency is shown as the other one.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    vMonedaOtraConvertir = MonedaLocal
                Else
                    vMonedaOtraConvertir = txtmondeda.SelectedValue.ToString()
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = vMonedaOtraConvertir
                lblmonedaExtrangera1.Text = vMonedaOtraConvertir
                lblmonedaExtrangera5.Text = vMonedaOtraConvertir
                lblmonedaExtrangera3.Text = vMonedaOtraConvertir
                lblmonedaExtrangera4.Text = vMonedaOtraConvertir

                ' Each total is multiplied by the rate and formatted with N2, which gives two
                ' decimals with group separators in the current culture. For example, a subtotal
                ' of 25 at rate 540 gives "13,500.00" in a culture that groups with commas.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else
                ' This branch checks the rate before using it: text that is not numeric, or a
                ' zero, hides the group and stops. That keeps the divisions below from dividing by
                ' zero.
                If Not IsNumeric(txttipocambio.Text) OrElse CDec(txttipocambio.Text) = 0 Then
                    gbtotalesmonedext.Visible = False
                    Exit Sub
                End If
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' Here the amounts are divided by the rate, so a total of 27000 at rate 540 gives
                ' "50.00".
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If
        Else
            ' A rate of exactly "1.00" means there is no second currency to show.
            gbtotalesmonedext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Este evento se dispara automáticamente al escribir algún caracter en el campo de descuento y se utiliza para aplicar validaciones que impiden
    ''' que se ingresen valores diferentes a numeros, incluso el punto.
    ''' Para que se ingrese el punto de manera correcta este se encarga de solo permitir tener un punto en el texto, osea solo se permite escribir un punto
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdesccompra.KeyPress
        ' Enter adds the product and moves focus to the product code box but does not exit. The
        ' key goes on through the checks below, and since code 13 is neither a digit nor a point,
        ' the last line marks it handled, so no carriage return enters the box.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Convert.ToInt16 on a Char gives its character code. Its string form is converted back to
        ' a number for each comparison here and below. Backspace is let through before the decimal
        ' check, so deleting always works.
        If (Convert.ToInt16(e.KeyChar).ToString = 8) Then    '<<<<< For the Backspace key
            e.Handled = False
            Exit Sub
        End If

        ' isPoint becomes true once the loop passes a point anywhere in the text and is read after
        ' the loop to refuse a second point. decimalAmount counts only the characters from the
        ' point onward.
        Dim isPoint As Boolean = False
        Dim decimalAmount As Integer = 0
        For x As Integer = 0 To txtdesccompra.Text.Length - 1
            If (txtdesccompra.Text.Chars(x) = ".") Then
                isPoint = True
            End If
            ' Only the characters from the point onward are counted. Min(Increment(n), n - 1)
            ' yields n as it was before the increment, like a post-increment. With "12.34", the
            ' point reads 0, "3" reads 1 and "4" reads 2, so once two decimals follow the point
            ' every further key typed after the point with nothing selected is rejected. Backspace
            ' and Enter are handled before this loop, so they still work.
            If isPoint = True AndAlso txtdesccompra.SelectionLength = 0 AndAlso txtdesccompra.SelectionStart > txtdesccompra.Text.IndexOf(".") AndAlso Math.Min(Threading.Interlocked.Increment(decimalAmount), decimalAmount - 1) >= 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next
        ' Digits 0 to 9 (codes 48 to 57) are accepted once they have passed the decimal-count
        ' check in the loop.
        If (Convert.ToInt16(e.KeyChar).ToString >= 48) Then
            If (Convert.ToInt16(e.KeyChar).ToString <= 57) Then
                e.Handled = False
                Exit Sub 'each ascii value of the number is compared to see if it before and after a number from 0-9.
            End If
        End If

        ' A point is accepted only if the text has none yet: with "12" a point goes in, with "1.5"
        ' it is refused.
        If (Convert.ToInt16(e.KeyChar).ToString = 46) Then  '<<<<< For the Full Stop Key (.)
            e.Handled = If(isPoint = True, True, False)
            Exit Sub
        End If

        ' Every other key is swallowed, including letters, the minus sign and the comma, so only a
        ' point can act as the decimal separator.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Este evento se encarga de comunicarse con el servicio WCF para obtener la información para poder imprimir un documento que este en la base de datos, esta
    ''' se produce cuando se oprime el botón de imprimir
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' The client comes from a shared instance rather than being created here, so every handler
        ' in this form uses the same client.
        Dim FentabexServices As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' This check only matters when the handler is called from code, because a disabled button
        ' raises no Click.
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        ' The document number goes through CInt, so an empty or non-numeric box throws before the
        ' service is called.
        Dim TicketSet As DataSet = FentabexServices.ObtenerInformacionFactura(id_cliente_ws, CInt(txtDocu.Text))
        ' The table named "Table6" is removed from the returned set before it is passed to either
        ' print routine.
        TicketSet.Tables.Remove(TicketSet.Tables("Table6"))
        ' lblHacienda keeps the text "lblHacienda" until the send handler writes the key and state
        ' into it. So the plain ticket prints for invoices not sent from this form, and otherwise
        ' the fast ticket prints, which also takes the stored key vverClaveHacienda.
        If lblHacienda.Text = "lblHacienda" Then
            PrintTicket(TicketSet, vPagaConLocal, vVueltoLocal, False)
        Else
            PrintTicketRapido(TicketSet, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
        End If

    End Sub

    ''' <summary>
    ''' Se encarga de enviar al servidor lo necesario para que Hacienda pueda aceptar la factura, el evento se produce cuando se oprime el boton de enviar a Hacienda
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim FentabexServices As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If
            Dim vDatosRespuesta As Dictionary(Of String, String)
            ' The service returns an empty string when the issuer's configuration passes its
            ' checks. Any other text lists the problems and is shown in the message of the else
            ' branch.
            Dim vRespuestaValidaciones As String = FentabexServices.ValidarDatosHacienda(id_cliente_ws)
            Dim vDatosEmisor As DataTable
            Dim vCorreoAEnviar As String = String.Empty
            Dim vCopiaCorreo As Boolean

            ' Issuer data is fetched before the validation result is checked, so it is requested
            ' even when sending is refused.
            vDatosEmisor = FentabexServices.ObtenerDatosEmisor(id_cliente_ws)
            If vRespuestaValidaciones = String.Empty Then
                ' The copy field comes first. For a named customer, vCorreoCliente is appended
                ' after a comma, or used alone when there is no copy: copy "A" and customer "B"
                ' give "A,B". For "CLIENTE GENERICO" only the copy is used, and the name sent is
                ' "Cliente".
                If txtcopiaCorreo.Text <> String.Empty Then
                    vCorreoAEnviar = txtcopiaCorreo.Text
                    vCopiaCorreo = True
                End If
                Dim vNombreCLiente As String
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    vNombreCLiente = "Cliente"
                Else
                    If vCopiaCorreo Then
                        If vCorreoCliente <> String.Empty Then
                            vCorreoAEnviar &= "," & vCorreoCliente
                        End If
                    Else
                        vCorreoAEnviar = vCorreoCliente
                    End If
                    vNombreCLiente = txtnombreCliente.Text
                End If

                ' Branch and terminal codes are left-padded with zeros to 3 and 5 characters, so
                ' "2" becomes "002" and "00002". The returned dictionary is read through its
                ' "Clave" and "Estado" keys, and each indexer throws if its key is absent.
                vDatosRespuesta = FentabexServices.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, vCorreoAEnviar, vDatosEmisor, vNombreCLiente, ZonaHoraria, Usuario)
                ' The processing call is started with the key just obtained and is not awaited.
                ' Its result is never read, so the state shown below comes from the first call
                ' only.
                FentabexServices.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, vCorreoAEnviar, vNombreCLiente, vDatosRespuesta("Clave"), ZonaHoraria, Usuario, True)
                vverEstadoHacienda = vDatosRespuesta("Estado")
                vverClaveHacienda = vDatosRespuesta("Clave")
                ' The label is filled and the customer and line groups are locked only when a key
                ' came back and the state is one of the six listed. The refresh button appears
                ' only for the three states that are still in progress.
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
                ' This switch runs even when the key is empty. Only ACEPTADO enables the email
                ' button. ENVIANDO, FIRMANDO and any unknown state keep send and ticket enabled so
                ' the user can retry, and only an unknown state also shows an error.
                Select Case vDatosRespuesta("Estado")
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
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & vRespuestaValidaciones & Environment.NewLine & Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch ex As TimeoutException
            ' The three catches differ only in their message. FaultException derives from
            ' CommunicationException, so it must stay above that catch or its handler would never
            ' run. Each one aborts the shared client, dropping its channel instead of closing it
            ' gracefully. Other exception types are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            FentabexServices.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            FentabexServices.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            FentabexServices.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Obtiene los datos necesarios para enviar por correo electrónico una factura 
    ''' </summary>
    ''' <returns>Devuelve un dictionary con la información solicitada.</returns>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim vCorreoAEnviar As String = String.Empty
        Dim vCopiaCorreo As Boolean
        Dim vNombreCLiente As String
        Dim InformacionDocumento As New Dictionary(Of String, String)
        ' Builds the same recipient list and customer name as the send handler and returns them
        ' under the keys "Cliente" and "Correos". Any exception returns Nothing, so a caller must
        ' check for that before reading the keys.
        Try
            If txtcopiaCorreo.Text <> String.Empty Then
                vCorreoAEnviar = txtcopiaCorreo.Text
                vCopiaCorreo = True
            End If
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                vNombreCLiente = "Cliente"
            Else
                If vCopiaCorreo Then
                    If vCorreoCliente <> String.Empty Then
                        vCorreoAEnviar &= "," & vCorreoCliente
                    End If
                Else
                    vCorreoAEnviar = vCorreoCliente
                End If
                vNombreCLiente = txtnombreCliente.Text
            End If
            InformacionDocumento.Add("Cliente", vNombreCLiente)
            InformacionDocumento.Add("Correos", vCorreoAEnviar)
            Return InformacionDocumento
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Abre el formulario que contiene los datos de los Afiliados este se utiliza para
    ''' buscar y elegir un cliente, al finalizar obtiene el detalle del cliente elegido
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click

        Dim frmBusAfi = New frmBusquedaAfiliados

        ' The search form gets the current total and a credit term. "No aplica" passes term 0;
        ' otherwise the term is the selected value converted to Int16. An empty total becomes 0 on
        ' both paths, and Convert.ToDecimal parses with the current culture.
        If txtplazocredito.Text = "No aplica" Then
            If lbltotaltotal.Text <> String.Empty Then
                frmBusAfi.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                frmBusAfi.SetTotal(0, 0)
            End If

        Else
            frmBusAfi.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If
        frmBusAfi.ShowDialog()
        ' ShowDialog blocks until the search form closes, so its value properties are read after
        ' the user has chosen. The label is filled before the check and cleared again below when
        ' no code came back.
        lblAfiliado.Text = "AFILIADO: " & frmBusAfi.valueCodigoAfiliado & " - " & frmBusAfi.valueNombreCliente
        If frmBusAfi.valueCodigoAfiliado <> String.Empty Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = frmBusAfi.valueLimiteAfiliado
            vSaldoAfiliado = frmBusAfi.valueSaldoeAfiliado
            vDiasAfiliado = frmBusAfi.valueDiasAfiliado
            vCodigoAfiliado = frmBusAfi.valueCodigoAfiliado
            vAfiliado = True
        Else
            ' When no affiliate is chosen, only the code and the vAfiliado flag are reset. The
            ' limit, balance and days keep whatever an earlier choice stored.
            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            vCodigoAfiliado = String.Empty
            vAfiliado = False
        End If

    End Sub

    ''' <summary>
    ''' Se ejecuta cuando se oprime el botón de enviar mensaje este se encarga de obtener la información
    ''' y validaciones correspondientes para poder mandar por correo electrónico al cliente o persona que se necesite,
    ''' además también establece el comportamiento de la pantalla segun sea necesario. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim FentabexServices As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim vValidando As Boolean
        Dim vCorreoAEnviar As String
        Dim vCopiaCorreo As Boolean
        Dim vResultadoCorreoNormal As Boolean
        Try
            vValidando = True

            ' The credit checks run only when no payment has been saved. When
            ' ValidacionesCreditoFacturaActivas returns True, the mail is blocked and the else
            ' branch at the end offers to record a payment first.
            If Not PagoguardadoP Then
                If ValidacionesCreditoFacturaActivas() Then
                    vValidando = False
                End If
            End If

            If vValidando Then
                vCorreoAEnviar = String.Empty
                If txtcopiaCorreo.Text <> String.Empty Then
                    vCorreoAEnviar = txtcopiaCorreo.Text
                    vCopiaCorreo = True
                End If
                Dim vNombreCLiente As String
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    vNombreCLiente = "Cliente"
                Else
                    If vCopiaCorreo Then
                        If vCorreoCliente <> String.Empty Then
                            vCorreoAEnviar &= "," & vCorreoCliente
                        End If
                    Else
                        vCorreoAEnviar = vCorreoCliente
                    End If
                    vNombreCLiente = txtnombreCliente.Text
                End If

                ' An empty list stops here. That happens for a generic customer with no copy
                ' address, or for a named customer with no stored address and no copy.
                If vCorreoAEnviar = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim dtDatosResp = FentabexServices.SelectDocumentoHacienda(id_cliente_ws, CInt(txtDocu.Text))
                Dim vDatosEmisor = FentabexServices.ObtenerDatosEmisor(id_cliente_ws)
                ' Or and And evaluate both sides here. The simplified regime without Hacienda, or
                ' the one with Hacienda but no stored record, sends the simplified mail, passing
                ' the document number twice and the current local time as text. Every other case
                ' needs a stored record that is not RECHAZADO.
                If UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And dtDatosResp.Rows.Count = 0) Then
                    vResultadoCorreoNormal = FentabexServices.NotificationMailSimplificado("01", vCorreoAEnviar, txtDocu.Text, txtDocu.Text, DateTime.Now.ToString, vDatosEmisor, vNombreCLiente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                Else
                    If dtDatosResp.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        If dtDatosResp.Rows(0).Item("estado") = "RECHAZADO" Then
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                    ' Every field comes from the first row of the stored record. CStr on a
                    ' database null throws, so each of these columns must hold a value by the time
                    ' the mail is sent.
                    vResultadoCorreoNormal = FentabexServices.NotificationMail("01", vCorreoAEnviar, txtDocu.Text, CStr(dtDatosResp.Rows(0).Item("xml_documento")), CStr(dtDatosResp.Rows(0).Item("xml_respuesta_hacienda")), CStr(dtDatosResp.Rows(0).Item("num_consecutivo")), CStr(dtDatosResp.Rows(0).Item("fecha_envio")), CStr(dtDatosResp.Rows(0).Item("estado")), CStr(dtDatosResp.Rows(0).Item("clave")), vDatosEmisor, vNombreCLiente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                End If

                If vResultadoCorreoNormal Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' This is reached only when the credit checks blocked the mail. Answering Yes runs
                ' btnEmitir_Click with the same sender and arguments, and the mail is not retried
                ' afterwards.
                If MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            ' Any exception, including ones not raised by the service, aborts the shared client
            ' before ex.Message is shown.
            FentabexServices.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5555 0100." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Este evento se dispara automáticamente después de apretar una tecla en el campo del codigo del producto
    ''' y se usa para agregar el producto al presionar enter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtcodpro_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Unlike the discount box, Enter is not marked handled here, so after the product is added
        ' and focus is set, the key still reaches the text box.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

    End Sub

End Class
