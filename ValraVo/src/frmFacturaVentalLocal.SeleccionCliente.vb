' Handles the customer, currency and printing steps of a local sales invoice. The customer button
' opens frmBusquedaClienteFacturaLocal as a modal dialog and copies its results into form-level
' state: name, id type and number, price level, fixed discount and email. A customer with
' exhausted credit may need an authorization, and a rejected authorization rolls that state back
' through RestablecerClienteNoAutorizado. Picking a currency loads an exchange rate into
' txttipocambio, whose TextChanged event makes CargarTotalesOtrasMonedas redraw the converted
' totals. Printing fetches the stored invoice, but only once a payment exists whenever credit
' validations are active.
Partial Public Class frmFacturaVentalLocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the search every time when the invoice grid has no rows. With rows, it also opens the
    ''' search when the current name is "CLIENTE GENERICO", when desc_fijo_cliente is exactly
    ''' "0.000", or when both name and discount are empty. Any other case means a customer with a
    ''' fixed discount already has products billed. The user is then offered a move to
    ''' frmFacturaVentaGrande instead of an in-place change.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        ' Guards against the handler being reached while the control is disabled, for example by a
        ' direct call.
        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        If DGVFACTURA.RowCount = 0 Then
            Dim clientes As New frmBusquedaClienteFacturaLocal
            clientes.ShowDialog()
            ' The dialog has closed by this point, so its properties hold whatever the user left
            ' selected.
            txtnombreCliente.Text = clientes.valueNombreCliente
            ' Without an id type the customer is treated as having no id: the id fields are
            ' blanked, its price level is applied and no credit check runs.
            If IsNothing(clientes.valuecoditipocedula) = True Then

                vcedulaTipo = ""
                vcedulaCliente = ""
                precioVentaDefault = clientes.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = clientes.valuecoditipocedula
                vcedulaCliente = clientes.valuecedulacliente
                ' Keeps the current price level so a rejected authorization can restore it,
                ' because the new one is applied before the check.
                Dim precioVentaAnterior = precioVentaDefault
                ' A remaining credit of 0 still counts as available; -50 gives False and can lead
                ' to the authorization prompt.
                creditoClienteDisponible = IIf(clientes.valueMontoDisponibleCredito >= 0, True, False)
                precioVentaDefault = clientes.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)

                If Not (creditoClienteDisponible) AndAlso ValidacionesCreditoFacturaActivas() = True AndAlso ((RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And (UsuarioRol <> "01" And UsuarioRol <> "02")) Then

                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                    ' The Select below reads UsuarioRolAutorizador as it stands after this
                    ' request.
                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                    Select Case UsuarioRolAutorizador
                        Case "02" 'ADMINDUENO
                            If Not (RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS") Then
                                ' Restores the earlier price level and clears discount and email.
                                ' The lines below clear name and id, leaving no half-set customer.
                                ' Exit Sub then skips copying discount and email from the dialog.
                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                txtnombreCliente.Text = ""
                                vcedulaTipo = ""
                                vcedulaCliente = ""
                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                Exit Sub
                            End If
                        Case "03"
                            If RolCambioCreditoCliente <> "TODOS" Then
                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                txtnombreCliente.Text = ""
                                vcedulaTipo = ""
                                vcedulaCliente = ""
                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                Exit Sub
                            End If
                    End Select

                End If
            End If

            ' Reached by every path that keeps the selected customer, authorized or not needing
            ' authorization.
            desc_fijo_cliente = clientes.desc_cliente
            vCorreoCliente = clientes.valueCorreoCliente
            txtcodpro.Focus()
        Else
            ' A generic customer can always be replaced, even with products on the invoice.
            If txtnombreCliente.Text <> "CLIENTE GENERICO" Then
                ' The comparison is on text, so only the exact string "0.000" counts as "no
                ' discount"; "0" or "" fall into the inner check.
                If desc_fijo_cliente <> "0.000" Then
                    ' Both empty means no customer has been chosen yet, so choosing one is allowed
                    ' despite existing rows.
                    If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                        Dim clientes As New frmBusquedaClienteFacturaLocal
                        clientes.ShowDialog()

                        txtnombreCliente.Text = clientes.valueNombreCliente
                        If IsNothing(clientes.valuecoditipocedula) = True Then

                            vcedulaTipo = ""
                            vcedulaCliente = ""
                            precioVentaDefault = clientes.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = clientes.valuecoditipocedula
                            vcedulaCliente = clientes.valuecedulacliente
                            Dim precioVentaAnterior = precioVentaDefault
                            creditoClienteDisponible = IIf(clientes.valueMontoDisponibleCredito >= 0, True, False)
                            precioVentaDefault = clientes.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)

                            If Not (creditoClienteDisponible) AndAlso ValidacionesCreditoFacturaActivas() = True AndAlso ((RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And (UsuarioRol <> "01" And UsuarioRol <> "02")) Then

                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case UsuarioRolAutorizador
                                    Case "02" 'ADMINDUENO
                                        If Not (RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS") Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03"
                                        If RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                End Select

                            End If
                        End If
                        'Descuento Fijo por Cliente
                        desc_fijo_cliente = clientes.desc_cliente
                        vCorreoCliente = clientes.valueCorreoCliente
                        txtcodpro.Focus()
                    Else
                        ' Answering No leaves customer and invoice untouched.
                        If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Close does not stop this handler, so the two lines after it still
                            ' run.
                            Me.Close()
                            UsuarioRolAutorizador = "03"
                            Dim factourGrande As New frmFacturaVentaGrande
                            factourGrande.Show()
                        End If
                    End If
                Else
                    ' A zero-discount customer can be replaced freely, because the billed lines
                    ' carry no customer discount.
                    Dim clientes As New frmBusquedaClienteFacturaLocal
                    clientes.ShowDialog()
                    txtnombreCliente.Text = clientes.valueNombreCliente
                    If IsNothing(clientes.valuecoditipocedula) = True Then

                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = clientes.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = clientes.valuecoditipocedula
                        vcedulaCliente = clientes.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        creditoClienteDisponible = IIf(clientes.valueMontoDisponibleCredito >= 0, True, False)
                        precioVentaDefault = clientes.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)

                        If Not (creditoClienteDisponible) AndAlso ValidacionesCreditoFacturaActivas() = True AndAlso ((RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And (UsuarioRol <> "01" And UsuarioRol <> "02")) Then

                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                            Select Case UsuarioRolAutorizador
                                Case "02" 'ADMINDUENO
                                    If Not (RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS") Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03"
                                    If RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                            End Select

                        End If
                    End If
                    'Descuento Fijo por Cliente
                    desc_fijo_cliente = clientes.desc_cliente
                    vCorreoCliente = clientes.valueCorreoCliente
                    txtcodpro.Focus()
                End If
            Else
                ' Same selection steps as the empty-grid branch.
                Dim clientes As New frmBusquedaClienteFacturaLocal
                clientes.ShowDialog()
                txtnombreCliente.Text = clientes.valueNombreCliente
                If IsNothing(clientes.valuecoditipocedula) = True Then

                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = clientes.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = clientes.valuecoditipocedula
                    vcedulaCliente = clientes.valuecedulacliente
                    Dim precioVentaAnterior = precioVentaDefault
                    creditoClienteDisponible = IIf(clientes.valueMontoDisponibleCredito >= 0, True, False)
                    precioVentaDefault = clientes.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)

                    If Not (creditoClienteDisponible) AndAlso ValidacionesCreditoFacturaActivas() = True AndAlso ((RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And (UsuarioRol <> "01" And UsuarioRol <> "02")) Then

                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                        SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                        Select Case UsuarioRolAutorizador
                            Case "02" 'ADMINDUENO
                                If Not (RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS") Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                            Case "03"
                                If RolCambioCreditoCliente <> "TODOS" Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                        End Select

                    End If
                End If
                'Descuento Fijo por Cliente
                desc_fijo_cliente = clientes.desc_cliente
                vCorreoCliente = clientes.valueCorreoCliente
                txtcodpro.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Undoes only the state taken from the rejected customer; the callers clear name and id
    ''' themselves. The previous price level is re-applied through AsignarPrecioVentaDefault so it
    ''' takes effect again.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

    ''' <summary>
    ''' The parameter shares its name with the form's field, so inside this method vcedulaCliente is
    ''' the argument. When credit validations are inactive, creditoClienteDisponible is left as it
    ''' was. An empty result from VerificarLimiteCreditoCliente means no limit error, so credit
    ''' counts as available.
    ''' </summary>
    Private Sub validarCreditoCliente(ByVal vcedulaCliente As String)
        If ValidacionesCreditoFacturaActivas() Then
            Dim vvalorerrorcredito As String
            vvalorerrorcredito = VerificarLimiteCreditoCliente(1, vcedulaCliente)
            If vvalorerrorcredito = "" Then
                creditoClienteDisponible = True
            Else
                creditoClienteDisponible = False
            End If
        End If
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        Dim vmodena As String
        ' SelectedValue is converted to String here, so the later ToString only repeats the
        ' conversion.
        vmodena = txtmondeda.SelectedValue
        ' Writing the rate fires txttipocambio_TextChanged, which recalculates the converted
        ' totals, but only if the text actually changes.
        txttipocambio.Text = traertarifasTipoCambioGlobal(vmodena.ToString)
    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' The rate is compared as text, so only "1.00" hides the group; "1" or "1.0000" still show
    ''' converted totals. When MonedaLocal differs from MonedaGlobal the totals are multiplied by
    ''' the rate, otherwise divided. Example: subtotal 100 at rate 540 shows 54,000.00 when
    ''' multiplying and 0.19 when dividing.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal 'sub total locales
                Label35.Text = MonedaGlobal 'sub total totales
                Label36.Text = MonedaGlobal 'sub total menos desc
                Label37.Text = MonedaGlobal 'sub total impuestos
                Label38.Text = MonedaGlobal 'sub total gral

                ' Empty totals are written back as "0" so the CDec calls below have a number to
                ' parse.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                Dim monedavariables As String
                ' When the chosen currency is the global one, the converted side is labelled with
                ' the local currency instead.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    monedavariables = MonedaLocal
                Else
                    monedavariables = txtmondeda.SelectedValue.ToString
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = monedavariables
                lblmonedaExtrangera1.Text = monedavariables
                lblmonedaExtrangera5.Text = monedavariables
                lblmonedaExtrangera3.Text = monedavariables
                lblmonedaExtrangera4.Text = monedavariables
                ' Every converted value is rounded for display with format N2; the source labels
                ' stay unchanged.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                gbtotalesmonedext.Visible = True
                ' Here the converted side always shows the currency selected in the combo.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If
        Else
            ' Rate "1.00" means no conversion, so the converted totals are hidden.
            gbtotalesmonedext.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Accepts only backspace, digits and one decimal point with at most two decimals. Enter adds
    ''' the product first. It then falls through the filter and is rejected as an ordinary
    ''' character.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' The key's character code, e.g. 46 for '.', 8 for backspace, 48 to 57 for digits.
        Dim car As Double = Convert.ToInt16(e.KeyChar).ToString
        ' Backspace is always allowed, even when two decimals are present.
        If (car = 8) Then
            e.Handled = False
        Else
            Dim banderacoma As Boolean = False
            Dim contareales As Integer = 0
            For i = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text(i) = "."c Then banderacoma = True
                ' Math.Min of the incremented counter and the counter minus one yields the count
                ' before this character. Counting starts at the dot, so "12.55" reaches 2 on the
                ' last digit and blocks any further key. "12.5" stops at 1 and still takes one
                ' digit. The check ignores the caret position.
                If banderacoma = True AndAlso Math.Min(Threading.Interlocked.Increment(contareales), contareales - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            Next
            If (car >= 48) Then
                If (car <= 57) Then
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' A second point is refused once the text already has one.
            If car = 46 Then
                e.Handled = banderacoma
                Exit Sub
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim servicio As New AccesoLocalDB.FentabexToolsServiceLocal
        '----imprimiendo
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        Dim continuar As Boolean = True
        ' Without a saved payment, printing is blocked only while credit validations are active;
        ' otherwise it goes ahead.
        If PagoguardadoP = False Then
            If ValidacionesCreditoFacturaActivas() Then
                continuar = False
            End If
        End If
        If continuar Then
            Dim dset As DataSet
            ' The fetch uses the document number shown on the form together with id_cliente_ws.
            dset = servicio.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text)
            ' The result must contain a table named "Table6". Otherwise Tables("Table6") returns
            ' Nothing and Remove throws.
            dset.Tables.Remove(dset.Tables("Table6"))
            ' The label still holding its own name as text means it was never filled in.
            If lblHacienda.Text = "lblHacienda" Then 'si es pre factura
                PrintTicket(dset, vPagaConLocal, vVueltoLocal, False)
            Else
                ' The full ticket also receives vverClaveHacienda; both calls pass the locally
                ' stored paid amount and change.
                PrintTicketRapido(dset, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
            End If
        Else
            If MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Passes this handler's own sender and arguments on, so the payment dialog opens
                ' as if its button were clicked.
                btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

End Class
