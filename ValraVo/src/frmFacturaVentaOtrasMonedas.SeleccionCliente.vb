' Handles three jobs on the foreign-currency invoice form: choosing the customer, showing the
' totals converted at an exchange rate, and editing a line already on the grid. Choosing a
' customer runs a modal search dialog and copies its ID, price list, fixed discount and email into
' form state. It may also run a credit check that asks for authorization and rolls the choice back
' when refused. The fixed discount kept in desc_fijo_cliente is read again when a grid row is
' clicked, to split that line's discount, and it decides whether the customer can still be changed
' once lines exist. Every edit of the rate box recomputes the converted totals from the invoice
' total labels.
Imports ValraVo.VariablesLocales
Imports ValraVo.Impresora
Imports ValraVo.BaseDeDatos
Imports ValraVo.Utils
Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the clicked grid line back into the edit boxes so it can be removed. Column 1 holds
    ''' the product code, 3 the quantity, 11 the line discount, and 4 or 12 the unit price. The row
    ''' comes from CurrentCell, not from e.RowIndex.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        ' Once the payment is saved, clicking a line does nothing, so the invoice lines stay
        ' fixed.
        If PagoguardadoP = False Then
            ' Locking code and quantity, and swapping the add and remove buttons, leaves removing
            ' the selected line as the only action offered for it.
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim rowIndex As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVFACTURA.Rows(rowIndex)
            txtcodpro.Text = row.Cells(1).Value
            txtCantidad.Text = row.Cells(3).Value
            Dim descuento_cliente As Decimal = 0
            ' An empty value means no fixed discount. CDec("0.000") gives 0, and fractions are
            ' kept.
            If desc_fijo_cliente <> "" Then
                descuento_cliente = CDec(desc_fijo_cliente)
            End If
            ' Column 11 holds the line's full discount. Removing the customer's fixed part leaves
            ' the discount typed by hand. For example, 15 with a fixed 10 shows 5. A result of
            ' zero or less shows 0.
            Dim descuento_personal As Decimal = CDec(row.Cells(11).Value - descuento_cliente)
            Dim precio_unitario As Decimal
            ' The setting decides which column fills the price box: column 4 when it is exactly
            ' "1", column 12 for any other value.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                precio_unitario = CDec(row.Cells(4).Value)
            Else
                precio_unitario = CDec(row.Cells(12).Value)
            End If


            If descuento_personal > 0 Then
                Me.txtdesccompra.Text = descuento_personal
            Else
                Me.txtdesccompra.Text = "0"
            End If
            ' While the tax exemption is active, the price box is blanked rather than filled from
            ' the row.
            If exoneracionImpuestoActivo Then
                txtprecio.Text = ""
            Else
                Me.txtprecio.Text = precio_unitario
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer search dialog and applies its result. With no lines on the invoice the
    ''' customer can always be changed. With lines, the dialog opens only if the current customer is
    ''' "CLIENTE GENERICO", has a fixed discount of exactly "0.000", or has no name and no discount.
    ''' Otherwise the user is offered a fresh form. All four paths run the same sequence, so a
    ''' change to one must be made in all four.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else
            ' An empty grid means no line has been priced or discounted for the current customer,
            ' so the change needs no further checks.
            If DGVFACTURA.RowCount = 0 Then
                Dim buscarcliente As New frmBusquedaClienteFactura
                ' ShowDialog blocks until the search form closes, so its value properties are read
                ' only after the user has finished there.
                buscarcliente.ShowDialog()
                Me.txtnombreCliente.Text = buscarcliente.valueNombreCliente
                ' With no ID type returned, the customer is handled as one without an ID. The ID
                ' fields are cleared, the price list is applied, and the credit check is skipped
                ' entirely.
                If IsNothing(buscarcliente.valuecoditipocedula) = True Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    Me.precioVentaDefault = buscarcliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = buscarcliente.valuecoditipocedula
                    vcedulaCliente = buscarcliente.valuecedulacliente
                    ' The current price list is saved before it is overwritten, so a refused
                    ' authorization can put it back through RestablecerClienteNoAutorizado.
                    Dim precioVentaAnterior = precioVentaDefault
                    ' Available credit of zero or more counts as available. For example, 0 passes,
                    ' while -1 sets the flag False and opens the check below.
                    Me.creditoClienteDisponible = IIf(buscarcliente.valueMontoDisponibleCredito >= 0, True, False)
                    Me.precioVentaDefault = buscarcliente.valuePrecioVentaCliente
                    ' The new price list is applied before the check, which is why every refusal
                    ' below has to undo it.
                    AsignarPrecioVentaDefault(precioVentaDefault)
                    If Not creditoClienteDisponible Then
                        If ValidacionesCreditoFacturaActivas() Then
                            If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                ' The Select below reads UsuarioRolAutorizador after this call to
                                ' decide whether the authorization is accepted.
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case UsuarioRolAutorizador
                                    Case "02" ' administrador de la empresa
                                        If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            Me.txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                            ' Leaving here skips the discount and email
                                            ' assignments below, so the discount, email and
                                            ' price list are put back first.
                                            Exit Sub
                                        End If
                                    Case "03" ' encargado de turno
                                        If Not RolCambioCreditoCliente = "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            Me.txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                End Select
                            End If
                        End If

                    End If
                End If
                ' Reached for every customer not refused above, with or without an ID. The fixed
                ' discount set here is what the grid click and the branch tests below read later.
                desc_fijo_cliente = buscarcliente.desc_cliente
                vCorreoCliente = buscarcliente.valueCorreoCliente
                txtcodpro.Focus()
            Else
                ' The generic customer is recognized only by this exact displayed name.
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    Dim buscarcliente1 As New frmBusquedaClienteFactura
                    buscarcliente1.ShowDialog()
                    Me.txtnombreCliente.Text = buscarcliente1.valueNombreCliente
                    If IsNothing(buscarcliente1.valuecoditipocedula) = True Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        Me.precioVentaDefault = buscarcliente1.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = buscarcliente1.valuecoditipocedula
                        vcedulaCliente = buscarcliente1.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        Me.creditoClienteDisponible = IIf(buscarcliente1.valueMontoDisponibleCredito >= 0, True, False)
                        Me.precioVentaDefault = buscarcliente1.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        If Not creditoClienteDisponible Then
                            If ValidacionesCreditoFacturaActivas() Then
                                If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case UsuarioRolAutorizador
                                        Case "02" ' administrador de la empresa
                                            If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03" ' encargado de turno
                                            If Not RolCambioCreditoCliente = "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                    End If
                    desc_fijo_cliente = buscarcliente1.desc_cliente
                    vCorreoCliente = buscarcliente1.valueCorreoCliente
                    txtcodpro.Focus()
                ElseIf desc_fijo_cliente = "0.000" Then
                    Dim buscarcliente2 As New frmBusquedaClienteFactura
                    buscarcliente2.ShowDialog()
                    Me.txtnombreCliente.Text = buscarcliente2.valueNombreCliente
                    If IsNothing(buscarcliente2.valuecoditipocedula) = True Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        Me.precioVentaDefault = buscarcliente2.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = buscarcliente2.valuecoditipocedula
                        vcedulaCliente = buscarcliente2.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        Me.creditoClienteDisponible = IIf(buscarcliente2.valueMontoDisponibleCredito >= 0, True, False)
                        Me.precioVentaDefault = buscarcliente2.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        If Not creditoClienteDisponible Then
                            If ValidacionesCreditoFacturaActivas() Then
                                If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case UsuarioRolAutorizador
                                        Case "02" ' administrador de la empresa
                                            If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03" ' encargado de turno
                                            If Not RolCambioCreditoCliente = "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                    End If
                    desc_fijo_cliente = buscarcliente2.desc_cliente
                    vCorreoCliente = buscarcliente2.valueCorreoCliente
                    txtcodpro.Focus()
                ElseIf txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                    Dim buscarcliente3 As New frmBusquedaClienteFactura
                    buscarcliente3.ShowDialog()
                    Me.txtnombreCliente.Text = buscarcliente3.valueNombreCliente
                    If IsNothing(buscarcliente3.valuecoditipocedula) = True Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        Me.precioVentaDefault = buscarcliente3.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = buscarcliente3.valuecoditipocedula
                        vcedulaCliente = buscarcliente3.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        Me.creditoClienteDisponible = IIf(buscarcliente3.valueMontoDisponibleCredito >= 0, True, False)
                        Me.precioVentaDefault = buscarcliente3.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        If Not creditoClienteDisponible Then
                            If ValidacionesCreditoFacturaActivas() Then
                                If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case UsuarioRolAutorizador
                                        Case "02" ' administrador de la empresa
                                            If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03" ' encargado de turno
                                            If Not RolCambioCreditoCliente = "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                    End If
                    desc_fijo_cliente = buscarcliente3.desc_cliente
                    vCorreoCliente = buscarcliente3.valueCorreoCliente
                    txtcodpro.Focus()
                Else
                    ' Reached when lines exist and the customer has a fixed discount. Answering
                    ' Yes closes this form and opens a new, empty instance, so the current lines
                    ' are not carried over. Answering No keeps everything as it was.
                    If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Me.Close()
                        UsuarioRolAutorizador = "03"
                        Dim nuevaFactura As New frmFacturaVentaOtrasMonedas
                        nuevaFactura.Show()
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes what a refused selection already applied: the discount, the email and the price list.
    ''' Callers clear the name and ID fields themselves, right after this call.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user commits a choice in the list, not when the
    ''' selection is set from code.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    Private Sub txttipocambio_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txttipocambio.TextChanged
        ' This runs on every keystroke in the rate box, so partial input reaches the totals
        ' method.
        Call CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Fills the second totals box from the invoice total labels. When MonedaLocal differs from
    ''' MonedaGlobal, each total is multiplied by the rate. When they are equal, each total is
    ''' divided by it. A rate text of exactly "1.00" hides the box.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()

        Dim monedaPredeterminada As String

        ' This is a text comparison, so "1" or "1.0" still shows the converted totals. An empty or
        ' non-numeric rate leaves the totals as they were.
        If Not IsNumeric(txttipocambio.Text) Then Exit Sub
        If txttipocambio.Text <> "1.00" Then

            ' The main total labels are renamed to MonedaGlobal, and the converted column is
            ' labeled with the other currency.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Blank totals are set to "0" in the main labels themselves, so the CDec calls
                ' below cannot fail on an empty string.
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

                ' When the list shows MonedaGlobal, the converted column is labeled MonedaLocal.
                ' Otherwise it is labeled with the selected currency.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    monedaPredeterminada = MonedaLocal
                Else
                    monedaPredeterminada = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = monedaPredeterminada
                lblmonedaExtrangera1.Text = monedaPredeterminada
                lblmonedaExtrangera5.Text = monedaPredeterminada
                lblmonedaExtrangera3.Text = monedaPredeterminada
                lblmonedaExtrangera4.Text = monedaPredeterminada

                ' For example, a subtotal of 100 at a rate of 2 shows 200.00. N2 rounds to two
                ' decimals and adds the culture's group separators.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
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

                ' With equal currencies, the converted column is always labeled with the list's
                ' selected value.
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' In this branch totals are divided by the rate. For example, 100 at 2 shows
                ' 50.00, and a rate of 0 leaves the totals as they were.
                If CDec(txttipocambio.Text) = 0 Then Exit Sub
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If

        Else
            ' This hides only the converted totals. The labels renamed above keep their last text.
            gbtotalesmonedext.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Enter adds the typed line through btn_agregarPro_Click and returns focus to the code box.
    ''' Every other key is filtered to digits and one dot, with at most two decimals. Backspace is
    ''' always allowed.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' The character code is turned into text and compared with a number, which VB does
        ' numerically here. Code 8 is Backspace, so deleting works even past the decimal limit.
        If (Convert.ToInt16(e.KeyChar).ToString() = 8) Then
            e.Handled = False
            Return
        End If
        'code specifying the number of allowable characters past the "."
        Dim numCharsAfterDot As Boolean = False
        ' Counts the characters from the dot onward, the dot included.
        Dim minvalue As Integer = 0
        ' The whole current text is scanned, wherever the caret sits. Once two decimals exist,
        ' even a digit typed before the dot is refused.
        For index As Integer = 0 To txtdesccompra.Text.Length - 1 Step 1
            If (txtdesccompra.Text(index) = "."c) Then
                numCharsAfterDot = True
            End If
            If numCharsAfterDot Then
                ' Increment returns the new count n, and minvalue - 1 is then evaluated as n - 1,
                ' so the test is n - 1 >= 2. For "12.5" the dot gives 0 and the 5 gives 1, so the
                ' key is allowed. For "12.50" the 0 reaches 2, so the key is refused.
                If Math.Min(System.Threading.Interlocked.Increment(minvalue), minvalue - 1) >= 2 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next
        ' Codes 48 to 57 are the digits 0 to 9. Enter, code 13, ends up in the final Else and is
        ' suppressed after the line has been added.
        If (Convert.ToInt16(e.KeyChar).ToString() >= 48) Then
            If (Convert.ToInt16(e.KeyChar).ToString() <= 57) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        ElseIf (Convert.ToInt16(e.KeyChar).ToString() = 46) Then
            e.Handled = numCharsAfterDot
        Else
            ' Any other key, such as a minus sign or a comma, is rejected.
            e.Handled = True
        End If
    End Sub

End Class
