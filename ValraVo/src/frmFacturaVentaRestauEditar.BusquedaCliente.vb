' Manages customer selection, row editing, discount entry and totals in a second currency on an
' invoice editing form. Clicking a grid row copies its code, quantity, net discount and price into
' the edit boxes so the row can be removed or re-entered. Choosing a customer opens a modal search
' dialog and copies its identity, default sale price, fixed discount and email into form fields.
' When that customer has no credit left, an authorization step may be required first. Changing the
' currency or rate recomputes the converted totals from the main total labels, and a key filter
' keeps the discount box numeric. These handlers share form-level fields such as
' desc_fijo_cliente, vcedulaTipo, vcedulaCliente and precioVentaDefault with the rest of the
' partial class.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.Net.Mail
Imports Newtonsoft.Json

Partial Public Class frmFacturaVentaRestauEditar
    Inherits Form


    ''' <summary>
    ''' Loads the clicked grid row into the edit boxes, but only while PagoguardadoP is False; once
    ''' it is True the click does nothing. Code and quantity are locked and only the remove button
    ''' is enabled, so the row can be taken out but not edited in place.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If PagoguardadoP = False Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False

            ' The row comes from the grid's current cell, not from the event arguments, so it is
            ' whichever row holds the focus after the click.
            Dim RowIndex As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVFACTURA.Rows(RowIndex)


            ' Cell 1 holds the product code and cell 3 the quantity, which are the same boxes used
            ' when adding a product.
            txtcodpro.Text = CStr(row.Cells(1).Value) 'code 
            txtCantidad.Text = CStr(row.Cells(3).Value) 'cantidad
            ' This is a Decimal, so the fixed discount keeps its fractional part.
            Dim descuento_client As Decimal = 0
            ' An empty fixed-discount text counts as no discount. Any other text must be numeric,
            ' because CDec converts it directly.
            If desc_fijo_cliente <> "" Then
                descuento_client = CDec(desc_fijo_cliente)
            End If
            ' Cell 11 holds the discount already applied on the row. The customer's fixed discount
            ' is subtracted so that only the extra discount is shown. Example: a row discount of
            ' 15 with a fixed discount of 10 gives 5.
            Dim descuentoAplicadoEnLinea As Decimal = row.Cells(11).Value - descuento_client 'descuentoAplicadoEnLinea

            Dim precioEmpresa As Decimal
            ' A setting of "1" shows the price before tax (cell 4). Any other value shows the
            ' price with tax (cell 12).
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                precioEmpresa = CDec(row.Cells(4).Value) 'precioSinImpuestos
            Else
                precioEmpresa = CDec(row.Cells(12).Value) 'precioConImpuestos
            End If

            ' At zero or below, the discount box is cleared.
            If descuentoAplicadoEnLinea > 0 Then
                txtdesccompra.Text = descuentoAplicadoEnLinea
            Else
                txtdesccompra.Text = ""
            End If

            ' While tax exemption is active, the price box is left empty instead of showing the
            ' row price.
            If exoneracionImpuestoActivo Then
                txtprecio.Text = ""
            Else
                txtprecio.Text = precioEmpresa
            End If


        End If

    End Sub

    ''' <summary>
    ''' Opens the customer search unless a customer with a fixed discount is being replaced while
    ''' the invoice already has rows. In that case the user is asked to close the form and start a
    ''' new one. Every path that opens the search dialog runs the same sequence: copy name and
    ''' identity, check credit, possibly require authorization, then apply the default price, fixed
    ''' discount and email.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else
            'validar que no se esté cambiando a cliente con descuentofijo, si hay items en la lista, para suplantar fraudulentamente
            If DGVFACTURA.RowCount <> 0 Then
                ' The generic customer and a fixed discount of exactly "0.000" both open the
                ' search without asking. The comparison is on text, so "0" or "0.00" do not count
                ' as zero here.
                If txtnombreCliente.Text <> "CLIENTE GENERICO" Then
                    If desc_fijo_cliente <> "0.000" Then
                        ' Both empty means no customer is loaded yet, so searching is allowed even
                        ' with rows in the grid.
                        If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                            ' ShowDialog blocks until the search form closes. The values read
                            ' afterwards are whatever that form left in its public fields,
                            ' including when nothing was chosen.
                            Dim FRM As New frmBusquedaClienteFactura
                            FRM.ShowDialog()
                            txtnombreCliente.Text = FRM.valueNombreCliente
                            ' A customer with no identity type gets empty identity fields and
                            ' skips the credit check entirely.
                            If IsNothing(FRM.valuecoditipocedula) Then
                                vcedulaTipo = ""
                                vcedulaCliente = ""
                                precioVentaDefault = FRM.valuePrecioVentaCliente
                                AsignarPrecioVentaDefault(precioVentaDefault)
                            Else
                                vcedulaTipo = FRM.valuecoditipocedula
                                vcedulaCliente = FRM.valuecedulacliente
                                ' A remaining credit of exactly zero still counts as available.
                                ' Example: 0 gives True and -1 gives False, so only a negative
                                ' balance triggers the checks below.
                                creditoClienteDisponible = IIf(FRM.valueMontoDisponibleCredito >= 0, True, False)
                                If creditoClienteDisponible = False Then
                                    ' Authorization is asked for only when credit validations are
                                    ' enabled and the role rule below matches.
                                    If Utils.ValidacionesCreditoFacturaActivas() Then
                                        If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                            (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                            ' The outcome is read from
                                            ' VariablesLocales.UsuarioRolAutorizador, which this
                                            ' call is expected to set.
                                            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                            Select Case VariablesLocales.UsuarioRolAutorizador
                                                Case "02"
                                                    If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then
                                                    Else
                                                        ' Rejection clears the customer, its fixed discount
                                                        ' and email, and leaves before those further down
                                                        ' are assigned.
                                                        desc_fijo_cliente = ""
                                                        vCorreoCliente = ""
                                                        txtnombreCliente.Text = ""
                                                        vcedulaTipo = ""
                                                        vcedulaCliente = ""
                                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                        Exit Sub
                                                    End If
                                                Case "03"
                                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                        desc_fijo_cliente = ""
                                                        vCorreoCliente = ""
                                                        txtnombreCliente.Text = ""
                                                        vcedulaTipo = ""
                                                        vcedulaCliente = ""
                                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                        Exit Sub
                                                    End If
                                            End Select
                                        End If
                                    End If
                                End If
                                ' Reached when credit is available, checks are off, no
                                ' authorization was needed, or the authorizer was accepted.
                                precioVentaDefault = FRM.valuePrecioVentaCliente
                                AsignarPrecioVentaDefault(precioVentaDefault)

                            End If
                            ' The fixed discount and email are copied only after the credit check
                            ' passes. A later row click subtracts this discount from each row's
                            ' discount.
                            desc_fijo_cliente = FRM.desc_cliente
                            vCorreoCliente = FRM.valueCorreoCliente
                            txtcodpro.Focus()
                        Else
                            'SE CIERRA LA PANTALLA PARA ABRIRLA NUEVAMENTE Y ASÍ LIMPIAR EL CLIENTE
                            If (MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
                                ' The form is closed first. The authorizer role is then set to
                                ' "03" before a fresh frmFacturaVentaRestau is shown, so the new
                                ' form starts with that value.
                                Me.Close()
                                VariablesLocales.UsuarioRolAutorizador = "03"
                                Dim cambioclien = New frmFacturaVentaRestau()
                                cambioclien.Show()
                            End If
                        End If

                    Else
                        ''----------6 desc_fijo_cliente = "0.000" (boton cliente)
                        Dim FRM As New frmBusquedaClienteFactura
                        FRM.ShowDialog()
                        txtnombreCliente.Text = FRM.valueNombreCliente
                        If IsNothing(FRM.valuecoditipocedula) Then
                            vcedulaTipo = ""
                            vcedulaCliente = ""
                            precioVentaDefault = FRM.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = FRM.valuecoditipocedula
                            vcedulaCliente = FRM.valuecedulacliente
                            ' Same credit rule as above: only a negative remaining amount marks
                            ' the customer as over the limit.
                            creditoClienteDisponible = IIf(FRM.valueMontoDisponibleCredito >= 0, True, False)
                            If creditoClienteDisponible = False Then
                                If Utils.ValidacionesCreditoFacturaActivas() Then
                                    ' Same role rule as the first branch, with And binding before
                                    ' Or.
                                    If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                            (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                        Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                        Select Case VariablesLocales.UsuarioRolAutorizador
                                            Case "02"
                                                If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then
                                                Else
                                                    desc_fijo_cliente = ""
                                                    vCorreoCliente = ""
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                    Exit Sub
                                                End If
                                            Case "03"
                                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                    desc_fijo_cliente = ""
                                                    vCorreoCliente = ""
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                    Exit Sub
                                                End If

                                        End Select
                                    End If
                                End If
                            End If
                            precioVentaDefault = FRM.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)

                        End If
                        ' Copied only if no rejected authorization exited earlier.
                        desc_fijo_cliente = FRM.desc_cliente
                        vCorreoCliente = FRM.valueCorreoCliente
                        txtcodpro.Focus()
                    End If
                Else
                    '-------- 3 (boton cliente)
                    Dim FRM As New frmBusquedaClienteFactura
                    ' Reached when the current customer is the generic one, so switching cannot
                    ' carry over a fixed discount.
                    FRM.ShowDialog()
                    txtnombreCliente.Text = FRM.valueNombreCliente
                    If IsNothing(FRM.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = FRM.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = FRM.valuecoditipocedula
                        vcedulaCliente = FRM.valuecedulacliente
                        ' Zero remaining credit still counts as available.
                        creditoClienteDisponible = IIf(FRM.valueMontoDisponibleCredito >= 0, True, False)
                        If creditoClienteDisponible = False Then
                            If Utils.ValidacionesCreditoFacturaActivas() Then
                                If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                            (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case VariablesLocales.UsuarioRolAutorizador
                                        Case "02"
                                            If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then
                                            Else
                                                desc_fijo_cliente = ""
                                                vCorreoCliente = ""
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03"
                                            If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                desc_fijo_cliente = ""
                                                vCorreoCliente = ""
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                Exit Sub
                                            End If

                                    End Select
                                End If
                            End If
                        End If
                        precioVentaDefault = FRM.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)

                    End If
                    ' Copied after a successful selection, as in the other branches.
                    desc_fijo_cliente = FRM.desc_cliente
                    vCorreoCliente = FRM.valueCorreoCliente
                    txtcodpro.Focus()
                End If
            Else
                '---------4 (boton cliente)
                Dim FRM As New frmBusquedaClienteFactura
                ' Reached when the invoice has no rows yet.
                FRM.ShowDialog()
                txtnombreCliente.Text = FRM.valueNombreCliente
                If IsNothing(FRM.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = FRM.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = FRM.valuecoditipocedula
                    vcedulaCliente = FRM.valuecedulacliente
                    ' Only a negative remaining credit leads to the authorization checks.
                    creditoClienteDisponible = IIf(FRM.valueMontoDisponibleCredito >= 0, True, False)
                    If creditoClienteDisponible = False Then
                        If Utils.ValidacionesCreditoFacturaActivas() Then
                            If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                        (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case VariablesLocales.UsuarioRolAutorizador
                                    Case "02"
                                        If VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "TODOS" Then
                                        Else
                                            desc_fijo_cliente = ""
                                            vCorreoCliente = ""
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03"
                                        If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            desc_fijo_cliente = ""
                                            vCorreoCliente = ""
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                            Exit Sub
                                        End If

                                End Select
                            End If
                        End If
                    End If
                    precioVentaDefault = FRM.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)

                End If

                ' Copied after a successful selection, as in the other branches.
                desc_fijo_cliente = FRM.desc_cliente
                vCorreoCliente = FRM.valueCorreoCliente
                txtcodpro.Focus()
            End If


        End If

    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' A new currency choice goes through traertarifasTipoCambio. Any resulting change to the
        ' rate text re-triggers the totals calculation below.
        traertarifasTipoCambio()
    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        ' Each keystroke in the rate box recalculates the converted totals, so partial input such
        ' as "5." is handled by the parse guard inside.
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Shows the invoice totals in a second currency. It runs on every change of the rate text;
    ''' while that text does not parse as a nonzero decimal, the totals are left as they are.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        Dim tipoCambio As Decimal
        ' Parsing first also keeps the later CDec calls on txttipocambio.Text from receiving text
        ' that cannot be converted.
        If Not Decimal.TryParse(txttipocambio.Text, tipoCambio) OrElse tipoCambio = 0 Then Exit Sub
        ' Only the exact text "1.00" hides the panel. Other spellings of one, such as "1" or
        ' "1.0", still show converted totals equal to the originals.
        If txttipocambio.Text <> "1.00" Then
            'VALIDAR CASO ESPECIAL PARES DE CAMBIO ( METODO DE COBRO 1.00 DE LA MONEDA PAIS)

            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then 'DIFERENTE DEL COLON

                ' In this branch only, the main total labels are renamed to the global currency.
                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal

                ' Empty totals are written back as "0" so that CDec can read them. This also
                ' changes the visible main labels.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"
                Dim MonedaLocaFEinvertir As String
                ' If the selected currency is the global one, the converted side is labelled with
                ' the local currency. Otherwise it is labelled with the selected currency itself.
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    MonedaLocaFEinvertir = VariablesLocales.MonedaLocal
                Else

                    MonedaLocaFEinvertir = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = MonedaLocaFEinvertir
                lblmonedaExtrangera1.Text = MonedaLocaFEinvertir
                lblmonedaExtrangera5.Text = MonedaLocaFEinvertir
                lblmonedaExtrangera3.Text = MonedaLocaFEinvertir
                lblmonedaExtrangera4.Text = MonedaLocaFEinvertir

                ' "N2" formats with two decimals and group separators under the current culture.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                '------- 8 kiebre 100% de estar cambiando colon a colon
                'VALIDAR CASO ESPECIAL PARES DE CAMBIO ( METODO DE COBRO 1.00 DE LA MONEDA PAIS)
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                ' Same zero filling as the other branch, so the division below does not read empty
                ' text.
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"
                gbtotalesmonedext.Visible = True

                ' Here the converted side is always labelled with the selected currency.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' Division cannot fail on a zero rate here, because the guard above already
                ' returned for zero.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
            End If
        Else
            ' At a rate of "1.00", the converted totals would repeat the main ones, so the panel
            ' is hidden instead.
            gbtotalesmonedext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter adds the product the same way the add button does. The handler then limits the
    ''' discount box to digits, one decimal point and at most two decimals, while backspace is
    ''' always let through.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        ' After Enter the code below still runs. Code 13 is neither a digit nor a point, so the
        ' Enter key itself is not typed into the box.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If


        ' The character code is turned into text and compared numerically; code 8 is backspace.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            ' The scan walks the current text. From the point onward, it counts the point and
            ' every character after it.
            Dim Coma As Boolean = False
            Dim decimales As Int32 = 0
            For i As Int32 = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text(i) = "."c Then Coma = True
                If Coma Then
                    ' The increment raises decimales by one, and the smaller of the new and
                    ' previous values is the previous count. Example with "12.34": the point sees
                    ' 0, "3" sees 1 and "4" sees 2, so any further key is rejected. Because the
                    ' check uses the whole text, the cursor position does not matter.
                    If Math.Min(System.Threading.Interlocked.Increment(decimales), decimales - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            ' Codes 48 to 57 are the digits 0 to 9, which are accepted once the decimal limit has
            ' not been hit.
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' Code 46 is the point, accepted only when the text has none yet. Every other key is
            ' rejected.
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = If(Coma, True, False)
            Else
                e.Handled = True
            End If
        End If

    End Sub

End Class
