' Shows invoice totals converted into a second currency, filters numeric input, and drives the
' invoice's electronic submission, ticket printing, email notification and affiliate selection.
' Each service call goes through the shared client instance and is keyed by id_cliente_ws and the
' document number in txtDocu. btEnviarHacienda_Click stores the returned key and state in
' vverClaveHacienda and vverEstadoHacienda and writes them into lblHacienda, which
' btnImprimir_Click then reads to choose the quick ticket. Except in the two simplified regimes,
' btnenviaremail_Click refuses to mail a document that has no stored submission row, so the send
' must come first. The recipient list is built the same way in three places: the copy field first,
' then the customer address unless the customer is the generic one.
Imports System.ServiceModel

Partial Public Class frmFacturaVentaGrandeEditar
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

    ''' <summary>
    ''' Fills the second-currency column of totals. It calls traertarifasTipoCambio before reading
    ''' txttipocambio, then converts each of the five main totals by that rate.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        Dim vmonedaglobal As String
        traertarifasTipoCambio()
        ' Only the exact text "1.00" hides the other-currency totals. Any other numeric text,
        ' including "1" or "1.0", goes on to convert; a non-numeric rate leaves the totals as
        ' they were.
        If Not IsNumeric(txttipocambio.Text) Then Exit Sub
        If txttipocambio.Text <> "1.00" Then

            ' Local and global currencies differ, so totals are multiplied by the rate. Example: a
            ' subtotal of 40 with rate 540 shows 21,600.00, because N2 adds group separators
            ' according to the current culture.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Empty totals are written back as "0" into the main labels themselves, not just
                ' for the math, so the CDec calls below never receive an empty string.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                ' The caption names the currency opposite the selected one. Selecting the global
                ' currency shows the local name; any other selection shows that selection itself.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    vmonedaglobal = MonedaLocal
                Else
                    vmonedaglobal = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = vmonedaglobal
                lblmonedaExtrangera1.Text = vmonedaglobal
                lblmonedaExtrangera5.Text = vmonedaglobal
                lblmonedaExtrangera3.Text = vmonedaglobal
                lblmonedaExtrangera4.Text = vmonedaglobal

                ' Each converted label is recomputed from the current total and rate and nothing
                ' is accumulated, so repeated calls give the same amounts.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else
                ' When they match, totals are divided instead. A total of 10000 with rate 500
                ' shows 20.00. A rate of zero leaves the totals as they were.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                ' The group box and captions are updated before the zero-rate check, so with a
                ' rate of 0 the group still shows, with its earlier amounts.
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                If CDec(txttipocambio.Text) = 0 Then Exit Sub
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If
        Else
            ' With a rate of exactly "1.00" the group is hidden, but its labels keep their last
            ' values.
            gbtotalesmonedext.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Limits the field to an unsigned decimal with at most two decimals. Enter adds the product
    ''' line and sends focus back to the code box.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdesccompra.KeyPress
        ' Enter does not return here. Its character falls through the filter below and ends with
        ' Handled = True, so no character 13 reaches the box.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Convert.ToInt16 gives the character code. Its ToString result is compared with a number,
        ' which VB does numerically, so 8 here is backspace. Backspace is accepted even at the
        ' two-decimal limit, so text can always be deleted.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If

        Dim puntos As Boolean = False
        Dim cantidad As Integer = 0

        ' Scans the whole text and ignores the caret position. Once a dot is seen, cantidad counts
        ' the dot and every character after it.
        For i As Integer = 0 To txtdesccompra.Text.Length - 1

            If txtdesccompra.Text.Chars(i) = "." Then puntos = True

            If puntos = True Then
                ' Min(Increment(cantidad), cantidad - 1) yields the value before the increment, so
                ' the test is true on the third character counted from the dot. For "12.34" the
                ' dot, 3 and 4 give 0, 1 and 2, so any further key except backspace is refused,
                ' even before the dot. "12.3" still accepts one more.
                If System.Math.Min(System.Threading.Interlocked.Increment(cantidad), cantidad - 1) >= 2 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Codes 48 to 57 are the digits 0 to 9.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Return
            End If
        End If

        ' Code 46 is the dot. It is refused when the text already holds one.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = puntos
            Return
        End If

        ' Every other key is dropped, including minus, comma and space.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Prints the saved invoice that the service returns for id_cliente_ws and the number in
    ''' txtDocu.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim wsclient = FentabexToolsServiceClientInstance.Instancia
        Dim dtImpresion As DataSet
        Dim dtDatosEmi As DataTable

        ' A disabled button raises no Click from a user's click, so this guard only matters when
        ' the handler is invoked directly.
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        dtImpresion = wsclient.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text)
        dtDatosEmi = dtImpresion.Tables("Table6")
        ' Table6 is taken out of the DataSet, so the print routines receive the invoice tables
        ' without it.
        dtImpresion.Tables.Remove(dtDatosEmi)

        ' lblHacienda holds the text "lblHacienda" until btEnviarHacienda_Click writes the key and
        ' state into it. After that, the quick ticket is printed with vverClaveHacienda.
        If lblHacienda.Text = "lblHacienda" Then
            Utils.PrintTicket(dtImpresion, vPagaConLocal, vVueltoLocal, False)
        Else
            Utils.PrintTicketRapido(dtImpresion, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
        End If
    End Sub

    ''' <summary>
    ''' Submits the invoice. It validates the company setup, obtains the key and state, starts
    ''' processing, and then sets the form according to the returned state.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim wsclient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim validaciones As String
            Dim dDatosEnviar As Dictionary(Of String, String)
            Dim dtDatosEmi As DataTable
            Dim vCorreosEnviar As String
            Dim Cliente As String


            If Me.btEnviarHacienda.Enabled = False Then MsgBox("El Boton esta desabilitado") : Exit Sub

            ' ValidarDatosHacienda returns the problems it finds as text. An empty string lets the
            ' send proceed; any other text is shown to the user together with the menu path where
            ' the data is entered.
            validaciones = wsclient.ValidarDatosHacienda(id_cliente_ws)
            vCorreosEnviar = String.Empty

            dtDatosEmi = wsclient.ObtenerDatosEmisor(id_cliente_ws)

            If validaciones = String.Empty Then

                If txtcopiaCorreo.Text <> String.Empty Then
                    vCorreosEnviar = txtcopiaCorreo.Text
                End If

                ''Cliente obligatorio.
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    ' For the generic customer, the name "Cliente" is sent and vCorreoCliente is
                    ' not added, so only the copy address, if any, receives mail.
                    Cliente = "Cliente"
                Else
                    ' Recipients are joined with commas. A copy address A plus a customer address
                    ' B gives "A,B"; with no copy address, the customer address is used alone.
                    If vCorreosEnviar <> String.Empty Then
                        If vCorreoCliente <> String.Empty Then
                            vCorreosEnviar += "," + vCorreoCliente
                        End If
                    Else
                        vCorreosEnviar = vCorreoCliente
                    End If

                    Cliente = txtnombreCliente.Text
                End If

                ' Sends document type "01", with the branch padded to three digits and the
                ' terminal to five: branch "7" becomes "007" and terminal "12" becomes "00012".
                ' The returned dictionary must hold "Clave" and "Estado", which are read below.
                dDatosEnviar = wsclient.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text,
                                                                      "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"),
                                                                    String.Empty, String.Empty, vCorreosEnviar, dtDatosEmi, Cliente, ZonaHoraria, Usuario)

                ' Processing starts with the key just obtained. Its result is not waited on or
                ' read here, so the state shown comes from ObtenerClaveFacturaYEstado.
                wsclient.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "01",
                                                  UsuarioSucursal.PadLeft(3, "0"),
                                                 UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, vCorreosEnviar, Cliente, dDatosEnviar("Clave"), ZonaHoraria, Usuario, True)


                vverEstadoHacienda = dDatosEnviar.Item("Estado")
                vverClaveHacienda = dDatosEnviar.Item("Clave")

                ' With an empty key nothing is shown or disabled, but the button states below
                ' still follow the returned state.
                If vverClaveHacienda <> String.Empty Then
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                            lblHacienda.Visible = True

                            ' When a known state comes back, the customer and line groups are
                            ' disabled, so their controls no longer accept input.
                            Me.grbClientes.Enabled = False
                            Me.grbdatoslinea.Enabled = False

                    End Select

                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                            ' Only RECIBIDO, PROCESANDO and CONSULTANDO show the refresh button;
                            ' the other listed states do not.
                            Btn_actualziar_estado.Visible = True
                    End Select
                End If


                ' Only ACEPTADO enables email. ENVIANDO, FIRMANDO and any unlisted state keep send
                ' and ticket enabled so the send can be retried. An unlisted state also shows an
                ' error.
                Select Case dDatosEnviar.Item("Estado")
                    Case "RECIBIDO"
                        Me.btEnviarHacienda.Enabled = False
                        Me.btnTicketHacienda.Enabled = False
                        Me.btnenviaremail.Enabled = False
                    Case "PROCESANDO"
                        Me.btEnviarHacienda.Enabled = False
                        Me.btnTicketHacienda.Enabled = False
                        Me.btnenviaremail.Enabled = False
                    Case "ACEPTADO"
                        Me.btEnviarHacienda.Enabled = False
                        Me.btnTicketHacienda.Enabled = False
                        Me.btnenviaremail.Enabled = True
                    Case "RECHAZADO"
                        Me.btEnviarHacienda.Enabled = False
                        Me.btnTicketHacienda.Enabled = False
                        Me.btnenviaremail.Enabled = False
                    Case "ERROR"
                        Me.btEnviarHacienda.Enabled = False
                        Me.btnTicketHacienda.Enabled = False
                        Me.btnenviaremail.Enabled = False
                    Case "CONSULTANDO"
                        Me.btEnviarHacienda.Enabled = False
                        Me.btnTicketHacienda.Enabled = False
                        Me.btnenviaremail.Enabled = False
                    Case "ENVIANDO"
                        Me.btEnviarHacienda.Enabled = True
                        Me.btnTicketHacienda.Enabled = True
                        Me.btnenviaremail.Enabled = False
                    Case "FIRMANDO"
                        Me.btEnviarHacienda.Enabled = True
                        Me.btnTicketHacienda.Enabled = True
                        Me.btnenviaremail.Enabled = False
                    Case Else
                        Me.btEnviarHacienda.Enabled = True
                        Me.btnTicketHacienda.Enabled = True
                        Me.btnenviaremail.Enabled = False
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select

            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine + validaciones + Environment.NewLine + Environment.NewLine +
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Abort drops the shared client's channel after the failure instead of closing it
            ' gracefully.
            wsclient.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so it must be caught first to
            ' get its own message. Exception types not listed here propagate out of the handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            wsclient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            wsclient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same recipient list and customer name as the send and email handlers, under the
    ''' keys "Cliente" and "Correos". If anything throws, the exception is swallowed and the
    ''' function returns Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)


        Dim vCorreosEnviar As String = String.Empty
        Dim datosenviar As New Dictionary(Of String, String)
        Dim Cliente As String
        Dim bCopia As Boolean

        Try
            If txtcopiaCorreo.Text <> String.Empty Then
                vCorreosEnviar = txtcopiaCorreo.Text
                bCopia = True
            End If

            ''Cliente obligatorio.
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                Cliente = "Cliente"
            Else
                ' bCopia is True exactly when txtcopiaCorreo had text, which matches the emptiness
                ' test the send handler uses.
                If bCopia = True Then
                    If vCorreoCliente <> String.Empty Then
                        vCorreosEnviar += "," + vCorreoCliente
                    End If
                Else
                    vCorreosEnviar = vCorreoCliente
                End If

                Cliente = txtnombreCliente.Text
            End If

            datosenviar.Add("Cliente", Cliente)
            datosenviar.Add("Correos", vCorreosEnviar)

            Return datosenviar
        Catch ex As Exception
        End Try


    End Function

    ''' <summary>
    ''' Opens the affiliate search with the invoice total and credit days, then stores the chosen
    ''' affiliate in form fields.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click

        If btnAfiliados.Enabled = False Then

            MsgBox("El Boton esta desabilitado")
            Exit Sub

        End If
        Dim f As frmBusquedaAfiliados
        f = New frmBusquedaAfiliados()

        ''Le pasamos el total
        If txtplazocredito.Text = "No aplica" Then
            ' With no credit term ("No aplica") the days passed are 0. An empty total is passed as
            ' 0 in both branches.
            If Me.lbltotaltotal.Text <> String.Empty Then
                f.SetTotal(Convert.ToDecimal(Me.lbltotaltotal.Text), 0)
            Else
                f.SetTotal(0, 0)
            End If
        Else
            ' Otherwise the term combo's SelectedValue is passed as days through Convert.ToInt16,
            ' so it must be numeric and fit in 16 bits.
            f.SetTotal(If(Me.lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(Me.lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If

        f.ShowDialog()

        ' The label is set before the code is checked. The else branch clears it again when no
        ' affiliate was picked.
        lblAfiliado.Text = "AFILIADO: " + f.valueCodigoAfiliado + " - " + f.valueNombreCliente

        If f.valueCodigoAfiliado <> String.Empty Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = f.valueLimiteAfiliado
            vSaldoAfiliado = f.valueSaldoeAfiliado
            vDiasAfiliado = f.valueDiasAfiliado
            vCodigoAfiliado = f.valueCodigoAfiliado
            vAfiliado = True
        Else
            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            ' Only the code and vAfiliado are reset; limit, balance and days keep their earlier
            ' values, so vAfiliado is the flag to test.
            vCodigoAfiliado = String.Empty
            vAfiliado = False
        End If
    End Sub

    ''' <summary>
    ''' Emails the invoice to the copy address and the customer. It chooses the simplified or the
    ''' full notification according to the regime and the stored submission.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim wsclient = FentabexToolsServiceClientInstance.Instancia
        Dim wsclientCorreo = FentabexToolsServiceClientInstance.Instancia
        Dim EnvioCorreoOk As Boolean
        Dim vCorreosEnviar As String
        Dim bCopia As Boolean

        Try
            vCorreosEnviar = String.Empty

            If txtcopiaCorreo.Text <> String.Empty Then
                vCorreosEnviar = txtcopiaCorreo.Text
                bCopia = True
            End If

            ''Cliente obligatorio.
            Dim Cliente As String
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                Cliente = "Cliente"
            Else
                If bCopia = True Then
                    If vCorreoCliente <> String.Empty Then
                        vCorreosEnviar += "," + vCorreoCliente
                    End If
                Else
                    vCorreosEnviar = vCorreoCliente
                End If

                Cliente = txtnombreCliente.Text
            End If


            ''Se comprueba si tiene almenos un correo.
            If vCorreosEnviar = String.Empty Then
                ' This is checked after joining, so for the generic customer the copy field is the
                ' only source of an address.
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            Dim dtDocHa As DataTable
            Dim dtDatosEmi As DataTable
            ' Returns the stored submission row for this document. Zero rows means it was never
            ' sent.
            dtDocHa = wsclient.SelectDocumentoHacienda(id_cliente_ws, txtDocu.Text)

            dtDatosEmi = wsclient.ObtenerDatosEmisor(id_cliente_ws)

            ' And binds tighter than Or. SimplificadoSinHacienda always takes the simplified mail,
            ' while SimplificadoConHacienda takes it only when no row exists. Neither operator
            ' short-circuits, so dtDocHa.Rows.Count is evaluated for every regime.
            If UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda" And dtDocHa.Rows.Count = 0 Then
                EnvioCorreoOk = wsclientCorreo.NotificationMailSimplificado("01", vCorreosEnviar, txtDocu.Text, txtDocu.Text,
                                                                           System.DateTime.Now.ToString(), dtDatosEmi, Cliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
            ElseIf dtDocHa.Rows.Count = 0 Then
                MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf dtDocHa.Rows(0).Item("estado") = "RECHAZADO" Then
                MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' The full notification passes the first row's stored XML, the service response,
                ' consecutive number, send date, state and key.
                EnvioCorreoOk = wsclientCorreo.NotificationMail("01", vCorreosEnviar, txtDocu.Text, dtDocHa.Rows(0).Item("xml_documento"), dtDocHa.Rows(0).Item("xml_respuesta_hacienda"),
                                                           dtDocHa.Rows(0).Item("num_consecutivo"), dtDocHa.Rows(0).Item("fecha_envio"), dtDocHa.Rows(0).Item("estado"), dtDocHa.Rows(0).Item("clave"), dtDatosEmi, Cliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
            End If

            If EnvioCorreoOk = True Then
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        Catch ex As Exception
            ' Any exception aborts wsclient and shows ex.Message to the user.
            wsclient.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." + Environment.NewLine + Environment.NewLine +
                            "Se ha producido un inconveniente: " + Environment.NewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter in the product code adds the line through the same handler as the description field
    ''' and returns focus here for the next code. Other keys are not filtered.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

End Class
