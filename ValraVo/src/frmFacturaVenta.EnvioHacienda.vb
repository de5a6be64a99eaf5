' Handles the invoice form's second-currency totals, key filtering for txtdesccompra, printing,
' sending the invoice to Hacienda, building the mail recipient list and choosing an affiliate.
' Printing and sending share one payment gate: unless a payment has been saved, a positive
' credit-validation result blocks both and offers to run the emit handler instead. The send
' handler stores the returned key and state in form fields and writes them into lblHacienda. The
' print handler then uses the quick ticket with that key once the label no longer reads
' "lblHacienda". Second-currency totals are recomputed from the total labels each time the
' exchange-rate text changes.
Imports ValraVo.Utils
Imports ValraVo.WSAccesoDatos
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports System.Configuration 'Agregado
Imports ValraVo.WSwolkPV
Imports ValraVo.My
Imports System.Data.Extensions
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Hacienda"
#End Region

#Region "calculo de vuelto M.N y M.E"
#End Region

#Region "Eventos"

    ''' <summary>
    ''' "2" checks chkPrecioVenta2 without clearing chkPrecioVenta3, and "3" checks chkPrecioVenta3
    ''' without clearing chkPrecioVenta2, so a previously checked box survives; only "1" or an
    ''' unknown value clears both.
    ''' </summary>
    Private Sub AsignarPrecioVentaDefault(precio As String)
        Select Case precio
            Case "1"
                Me.chkPrecioVenta2.Checked = False
                Me.chkPrecioVenta3.Checked = False
            Case "2"
                Me.chkPrecioVenta2.Checked = True
            Case "3"
                Me.chkPrecioVenta3.Checked = True
            Case Else
                Me.chkPrecioVenta2.Checked = False
                Me.chkPrecioVenta3.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' chkPrecioVenta2 wins over chkPrecioVenta3, so if both are checked this returns "2" rather
    ''' than "3".
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        If (Me.chkPrecioVenta2.Checked) Then
            Return "2"
        ElseIf (Me.chkPrecioVenta3.Checked) Then
            Return "3"
        Else
            Return "1"
        End If
    End Function

    '---------------------------------------------------------------------------------

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only when the user commits a choice, not when
        ' SelectedValue is set from code.
        traertarifasTipoCambio()
    End Sub

    '---------------------------------------------------------------------------------

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        ' This runs on every keystroke in the rate field, so it sees partial input.
        CargarTotalesOtrasMonedas()
    End Sub

    '---------------------------------------------------------------------------------

    Sub CargarTotalesOtrasMonedas()
        ' Blank or partial rate text such as "" or "-" is not numeric, so the method leaves the
        ' converted labels as they were.
        Dim vMonedaTotales As String
        If Not IsNumeric(txttipocambio.Text) Then
            Exit Sub
        End If
        ' The test is on the exact text, so "1" or "1.0" still take the conversion path below, and
        ' only "1.00" hides the panel.
        If txttipocambio.Text <> "1.00" Then
            ' When the local and global currencies differ, totals are multiplied by the rate. For
            ' example, 20.00 at a rate of 565 shows 11,300.00.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Blank total labels are written back as "0" so the CDec calls below do not throw;
                ' this also changes what the visible labels show.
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

                ' If the user picked the global currency, the converted side is labelled with the
                ' local currency; otherwise it uses the picked one.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    vMonedaTotales = MonedaLocal
                Else
                    vMonedaTotales = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = vMonedaTotales
                lblmonedaExtrangera1.Text = vMonedaTotales
                lblmonedaExtrangera5.Text = vMonedaTotales
                lblmonedaExtrangera3.Text = vMonedaTotales
                lblmonedaExtrangera4.Text = vMonedaTotales
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                ' When the local and global currencies are the same, totals are divided by the
                ' rate instead. For example, 11300 at 565 gives 20.00.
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
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' Only the division path needs this guard; a zero rate would make the divisions
                ' below throw, so the panel stays with the currency labels but old amounts.
                If CDec(txttipocambio.Text) = 0 Then
                    Exit Sub
                End If
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If
        Else
            ' A rate of exactly "1.00" means no conversion is shown.
            gbtotalesmonedext.Visible = False
        End If
    End Sub

#Region "Busqueda de cadena de Texto"
    ''' <summary>
    ''' Enter (13) adds the product and moves focus to txtcodpro, then falls through the checks
    ''' below, which end by swallowing the Enter key itself.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Backspace (8) is allowed before the decimal limit is checked, so a full field can still
        ' be shortened.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        ' intCantDecimales counts characters from the first dot to the end of the text, the dot
        ' included.
        Dim blnPunto As Boolean = False
        Dim intCantDecimales As Integer = 0

        For i As Integer = 0 To txtdesccompra.Text.Length - 1
            If txtdesccompra.Text.Chars(i) = "." Then
                blnPunto = True
            End If

            If blnPunto Then
                ' Math.Min of the incremented value and that value minus one yields the count
                ' before the increment. For "1.23", the dot sees 0, "2" sees 1 and "3" sees 2,
                ' which rejects the key. Once two characters follow a dot, every key except
                ' Backspace is refused, wherever the caret is.
                If Math.Min(System.Threading.Interlocked.Increment(intCantDecimales), intCantDecimales - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' The code string is compared numerically here, so only digits 0 to 9 (48 to 57) pass.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' A period (46) is accepted only while the text has no dot yet.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = blnPunto
            Exit Sub
        End If

        ' Every other key, letters and minus sign included, is swallowed.
        e.Handled = True
    End Sub
#End Region

#Region "BTN imprimir, hacienda y correo"

#Region "Imprimir"
    ''' <summary>
    ''' Client is the shared instance returned by FentabexToolsServiceClientInstance.Instancia, not
    ''' a new connection per click.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim Client As FentabexToolsServiceClient
        Client = FentabexToolsServiceClientInstance.Instancia
        ' A disabled button raises no Click from the user, so this guard only matters when the
        ' handler is invoked directly.
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim validadorCredito As Boolean = True

        ' Printing is blocked only when no payment has been saved and
        ' ValidacionesCreditoFacturaActivas returns True.
        If PagoguardadoP = False Then
            If ValidacionesCreditoFacturaActivas() Then
                validadorCredito = False
            End If
        End If

        If validadorCredito Then
            Dim dt As DataTable
            ' The returned set must contain a table named "Table6", which is removed before the
            ' set is handed to the ticket printers.
            Dim ds As DataSet = Client.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text)
            dt = ds.Tables("Table6")
            ds.Tables.Remove(dt)
            ' The label keeps the text "lblHacienda" until the send handler writes a key and state
            ' into it, so only a sent invoice gets the quick ticket carrying vverClaveHacienda.
            If lblHacienda.Text = "lblHacienda" Then
                PrintTicket(ds, vPagaConLocal, vVueltoLocal,)
            Else

                PrintTicketRapido(ds, vPagaConLocal, vVueltoLocal, vverClaveHacienda,)
            End If
        Else
            ' Answering Yes runs the emit handler with the same sender and arguments, and this
            ' method does not print afterwards.
            If MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                btnEmitir_Click(sender, e)
            Else
                Exit Sub
            End If
        End If
    End Sub
#End Region

#Region "Hacienda"
    ''' <summary>
    ''' Control runs from validating the issuer data, through the payment gate and building the
    ''' recipients, to requesting the key and state, then updates the labels and buttons from that
    ''' state.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim Client As FentabexToolsServiceClient
        Client = FentabexToolsServiceClientInstance.Instancia
        Try
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Dim validadorCredito As Boolean = True

            If PagoguardadoP = False Then
                If ValidacionesCreditoFacturaActivas() Then
                    validadorCredito = False
                End If
            End If
            'Valida los datos de Hacienda
            Dim mensaje = Client.ValidarDatosHacienda(id_cliente_ws)
            Dim dtEmisor As DataTable
            Dim EmailsCopia As String = String.Empty
            Dim Enviar_CorreoCopia As Boolean

            ' Issuer data is fetched before the validation message is checked, so a failed
            ' validation still costs this call.
            dtEmisor = Client.ObtenerDatosEmisor(id_cliente_ws)

            If mensaje = String.Empty Then
                If validadorCredito Then
                    'OK
                    'Valida si existe correo del Cliente
                    If txtcopiaCorreo.Text <> String.Empty Then
                        EmailsCopia = txtcopiaCorreo.Text
                        Enviar_CorreoCopia = True
                    End If

                    Dim NombreCliente As String

                    ' For the generic client only the copy field is mailed. Otherwise a copy "A"
                    ' and a client mail "B" give "A,B", and an empty copy field means the client
                    ' mail alone.
                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        NombreCliente = "Cliente"
                    Else

                        If Enviar_CorreoCopia Then
                            If vCorreoCliente <> String.Empty Then
                                EmailsCopia = EmailsCopia & "," & vCorreoCliente
                            End If
                        Else
                            EmailsCopia = vCorreoCliente
                        End If

                        NombreCliente = txtnombreCliente.Text
                    End If

                    ' Branch and terminal are zero-padded, so "2" becomes "002" and "7" becomes
                    ' "00007". The returned dictionary is read by the keys "Clave" and "Estado".
                    Dim dsHacienda As Dictionary(Of String, String) = Client.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, EmailsCopia, dtEmisor, NombreCliente, ZonaHoraria, Usuario)

                    ' The result of this Async call is not awaited, so the state shown below comes
                    ' from the dictionary fetched before processing started.
                    Client.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, EmailsCopia, NombreCliente, dsHacienda("Clave"), ZonaHoraria, Usuario, True)

                    vverEstadoHacienda = dsHacienda("Estado")
                    vverClaveHacienda = dsHacienda("Clave")

                    ' With an empty key nothing is shown, but the button states below are still
                    ' set from the returned state.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        ' Only these in-progress states show the button for refreshing the state
                        ' later.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select

                    End If

                    ' Only ACEPTADO enables email. ENVIANDO and FIRMANDO keep send and ticket
                    ' enabled so the invoice can be retried, and every other listed state locks
                    ' them.
                    Select Case dsHacienda("Estado")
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
                        ' An unknown or empty state leaves send and ticket enabled and exits after
                        ' the error message.
                        Case Else
                            btEnviarHacienda.Enabled = True
                            btnTicketHacienda.Enabled = True
                            btnenviaremail.Enabled = False

                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", _
                                   MessageBoxButtons.OK, _
                       MessageBoxIcon.Error)

                            Exit Sub

                    End Select

                Else
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    Else
                        Exit Sub
                    End If
                End If

            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & mensaje & Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine & "Estos cambios solo los puede realizar el administrador del sistema.", MsgBoxStyle.OkOnly)
                Exit Sub

            End If


        Catch ex As TimeoutException

            ' These catches cover only TimeoutException, FaultException and
            ' CommunicationException. FaultException derives from CommunicationException, so it
            ' must stay before that catch. The client is aborted rather than closed, because Close
            ' on a faulted WCF channel throws.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Client.Abort()

        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Client.Abort()

        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Client.Abort()

        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Builds the recipients and client name by the same rule as the send handler and returns them
    ''' under "Cliente" and "Correos". If anything throws, the empty Catch lets the function end and
    ''' return Nothing, so callers must check for it.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)

        Try
            Dim EmailsCopia As String = String.Empty
            Dim Enviar_CorreoCopia As Boolean

            Dim Datos As New Dictionary(Of String, String)
            Dim NombreCliente As String

            'Valida si existe correo del Cliente
            If txtcopiaCorreo.Text <> String.Empty Then
                EmailsCopia = txtcopiaCorreo.Text
                Enviar_CorreoCopia = True
            End If

            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                NombreCliente = "Cliente"

            Else

                If Enviar_CorreoCopia Then
                    If vCorreoCliente <> String.Empty Then
                        EmailsCopia = EmailsCopia & "," & vCorreoCliente
                    End If
                Else
                    EmailsCopia = vCorreoCliente
                End If

                NombreCliente = txtnombreCliente.Text

            End If

            ' Add throws on a duplicate key, but each key is added once to a new dictionary here.
            Datos.Add("Cliente", NombreCliente)
            Datos.Add("Correos", EmailsCopia)
            Return Datos

        Catch ex As Exception

        End Try

    End Function

#End Region

#End Region

    ''' <summary>
    ''' The affiliate search form gets the invoice total and the credit term in days. "No aplica"
    ''' sends a term of 0, and a blank total label sends 0.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        Dim dato As New frmBusquedaAfiliados

        If txtplazocredito.Text = "No aplica" Then
            If lbltotaltotal.Text <> String.Empty Then

                dato.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                dato.SetTotal(0, 0)
            End If
        Else
            ' The term comes from the combo's SelectedValue, not its text, and must convert to a
            ' 16-bit integer.
            dato.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))

        End If

        ' ShowDialog blocks until the search form closes, so its values are read only after the
        ' user finishes.
        dato.ShowDialog()

        lblAfiliado.Text = "AFILIADO: " & dato.valueCodigoAfiliado & " - " & dato.valueNombreCliente
        ' An empty code, for example after closing the search without choosing, clears the
        ' affiliate label and state. Limit, balance and days are refreshed only when an affiliate
        ' is chosen.
        If dato.valueCodigoAfiliado = String.Empty Then

            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            vCodigoAfiliado = String.Empty
            vAfiliado = False

        Else
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = dato.valueLimiteAfiliado
            vSaldoAfiliado = dato.valueSaldoeAfiliado
            vDiasAfiliado = dato.valueDiasAfiliado
            vCodigoAfiliado = dato.valueCodigoAfiliado
            vAfiliado = True

        End If

        txtcodpro.Focus()

    End Sub

End Class
