' Selects the invoice's client, shows totals in a second currency, filters the purchase-discount
' input and prints the invoice ticket. A client search opens a modal search form and copies its
' name, ID type and number, price level, fixed discount and e-mail into form-level fields. If the
' client has no credit left and credit validation is active, an authorization is requested, and a
' rejection falls back to RestablecerClienteNoAutorizado. Picking a currency writes an exchange
' rate into txttipocambio, whose TextChanged event recomputes the converted totals. Printing needs
' a saved payment whenever credit validation is active.
Partial Public Class frmFacturaRomanaLocal
    Inherits System.Windows.Forms.Form


    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click

        ' A disabled button shows a message and stops here, so no search dialog is opened.
        If txtbuscarClientes.Enabled = False Then

            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If


        ' Picks one of four paths. With no invoice rows, the client can be changed freely (the
        ' last branch). With rows, a "CLIENTE GENERICO" client or a client whose fixed discount is
        ' exactly "0.000" also goes straight to the search. Any other client leads to the check
        ' below.
        If DGVFACTURA.RowCount <> 0 Then

            If txtnombreCliente.Text <> "CLIENTE GENERICO" Then

                If desc_fijo_cliente <> "0.000" Then

                    ' The search only runs when both the name and the discount are empty. Example:
                    ' there are rows, the name is "ACME" and the discount is "5.000"; this test
                    ' fails and the user is asked to switch invoice forms instead.
                    If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then

                        ' The Using block disposes the search form after its values have been
                        ' read, and also on the Exit Sub paths below.
                        Using frmbs As frmBusquedaClienteFacturaLocal = New frmBusquedaClienteFacturaLocal()
                        frmbs.ShowDialog()
                        txtnombreCliente.Text = frmbs.valueNombreCliente

                        ' A Nothing ID type is treated as a client without identification. The ID
                        ' is blanked, only the price level is applied, and no credit check runs.
                        If IsNothing(frmbs.valuecoditipocedula) Then
                            vcedulaTipo = ""
                            vcedulaCliente = ""
                            precioVentaDefault = frmbs.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = frmbs.valuecoditipocedula
                            vcedulaCliente = frmbs.valuecedulacliente
                            ' A remaining credit of 0 still counts as available; only a negative
                            ' amount, such as -1, marks the client as out of credit.
                            creditoClienteDisponible = IIf(frmbs.valueMontoDisponibleCredito >= 0, True, False)
                            ' The price level in force before this selection is kept so a rejected
                            ' authorization can restore it.
                            Dim precioVentaAnterior = precioVentaDefault
                            precioVentaDefault = frmbs.valuePrecioVentaCliente
                            ' The price level is applied before the credit check. It is set back
                            ' to the previous one if the authorization below is rejected.
                            AsignarPrecioVentaDefault(precioVentaDefault)

                            ' AndAlso skips ValidacionesCreditoFacturaActivas entirely when credit
                            ' is available.
                            If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() Then
                                If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    ' Afterwards the outcome is read from
                                    ' VariablesLocales.UsuarioRolAutorizador, not from a return
                                    ' value.
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case VariablesLocales.UsuarioRolAutorizador
                                        Case "02"
                                            If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                ' On rejection the client name, ID, discount and
                                                ' e-mail are cleared.
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                ' The discount and e-mail lines further down are
                                                ' skipped by Exit Sub, so the values from the dialog
                                                ' are never copied.
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03"
                                            If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case Else
                                    End Select
                                End If
                            End If
                        End If

                        ' Reached on every path that was not rejected, including the client
                        ' without an ID, so discount and e-mail always come from the last dialog.
                        desc_fijo_cliente = frmbs.desc_cliente
                        vCorreoCliente = (frmbs.valueCorreoCliente)

                        ' Focus returns to the product code box, ready for the next item.
                        txtcodpro.Focus()
                        End Using

                    Else
                        ' Yes closes this form and opens frmFacturaVentaGrande. No leaves the
                        ' current client, discount and rows untouched.
                        If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Me.Close()


                            ' The authorizer role is set to "03" before the other invoice form is
                            ' shown.
                            VariablesLocales.UsuarioRolAutorizador = "03"

                            Dim Factura As frmFacturaVentaGrande = New frmFacturaVentaGrande
                            Factura.Show()
                        End If


                    End If

                Else
                    ' Same search and credit-authorization flow as above, reached when the current
                    ' client's fixed discount is exactly "0.000".
                    Using frmbs As frmBusquedaClienteFacturaLocal = New frmBusquedaClienteFacturaLocal()
                    frmbs.ShowDialog()
                    txtnombreCliente.Text = frmbs.valueNombreCliente

                    If IsNothing(frmbs.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = frmbs.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = frmbs.valuecoditipocedula
                        vcedulaCliente = frmbs.valuecedulacliente
                        ' Credit is treated as available when the remaining amount is zero or
                        ' more.
                        creditoClienteDisponible = IIf(frmbs.valueMontoDisponibleCredito >= 0, True, False)
                        Dim precioVentaAnterior = precioVentaDefault
                        precioVentaDefault = frmbs.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)

                        If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() Then
                            ' Same role precedence as the first branch: And is evaluated before
                            ' Or.
                            If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case VariablesLocales.UsuarioRolAutorizador
                                    Case "02"
                                        If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            ' Restores the previous price level and clears the
                                            ' discount and e-mail before leaving.
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03"
                                        If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case Else
                                End Select
                            End If
                        End If
                    End If

                    ' Discount and e-mail are taken only after the credit checks have passed.
                    desc_fijo_cliente = frmbs.desc_cliente
                    vCorreoCliente = (frmbs.valueCorreoCliente)


                    txtcodpro.Focus()
                    End Using

                End If
            Else
                ' Same flow again, reached when the current client is "CLIENTE GENERICO" while the
                ' invoice already has rows.
                Using frmbs As frmBusquedaClienteFacturaLocal = New frmBusquedaClienteFacturaLocal()
                frmbs.ShowDialog()
                txtnombreCliente.Text = frmbs.valueNombreCliente

                If IsNothing(frmbs.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = frmbs.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = frmbs.valuecoditipocedula
                    vcedulaCliente = frmbs.valuecedulacliente
                    ' A negative remaining amount is what triggers the authorization check below.
                    creditoClienteDisponible = IIf(frmbs.valueMontoDisponibleCredito >= 0, True, False)
                    Dim precioVentaAnterior = precioVentaDefault
                    precioVentaDefault = frmbs.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)

                    If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() Then
                        ' Same precedence as above: And binds tighter than Or.
                        If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                            Select Case VariablesLocales.UsuarioRolAutorizador
                                Case "02"
                                    If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        ' A rejection restores the price level that was in force
                                        ' before this search.
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03"
                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case Else
                            End Select
                        End If
                    End If
                End If

                ' Discount and e-mail are read only on the non-rejected paths.
                desc_fijo_cliente = frmbs.desc_cliente
                vCorreoCliente = (frmbs.valueCorreoCliente)

                txtcodpro.Focus()
                End Using

            End If

        Else

            ' Same flow, reached when the invoice has no rows yet, so no confirmation is needed.
            Using frmbs As frmBusquedaClienteFacturaLocal = New frmBusquedaClienteFacturaLocal()

            frmbs.ShowDialog()

            txtnombreCliente.Text = frmbs.valueNombreCliente

            If IsNothing(frmbs.valuecoditipocedula) Then
                vcedulaTipo = ""
                vcedulaCliente = ""
                precioVentaDefault = frmbs.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = frmbs.valuecoditipocedula
                vcedulaCliente = frmbs.valuecedulacliente
                ' Available credit means the remaining amount is at least zero.
                creditoClienteDisponible = IIf(frmbs.valueMontoDisponibleCredito >= 0, True, False)
                Dim precioVentaAnterior = precioVentaDefault
                precioVentaDefault = frmbs.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)

                If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() Then
                    ' Same role test as the other branches: And binds tighter than Or.
                    If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                        SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                        Select Case VariablesLocales.UsuarioRolAutorizador
                            Case "02"
                                If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    ' The previous price level comes back through
                                    ' RestablecerClienteNoAutorizado before the permissions
                                    ' message.
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                            Case "03"
                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                            Case Else
                        End Select
                    End If
                End If
            End If


            ' Copied only when the client was kept.
            desc_fijo_cliente = frmbs.desc_cliente
            vCorreoCliente = (frmbs.valueCorreoCliente)

            txtcodpro.Focus()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Sets creditoClienteDisponible to True when VerificarLimiteCreditoCliente(1, ...) returns an
    ''' empty string and to False for any other text. When credit validation is off, the flag keeps
    ''' its previous value. The parameter hides the form field of the same name, so only the
    ''' argument is checked.
    ''' </summary>
    Private Sub validarCreditoCliente(ByVal vcedulaCliente As String)

        If ValidacionesCreditoFacturaActivas() = True Then

            If VerificarLimiteCreditoCliente(1, vcedulaCliente) = "" Then

                creditoClienteDisponible = True
            Else

                creditoClienteDisponible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The selected currency code is looked up for its rate. Writing txttipocambio.Text raises
    ''' TextChanged, which recomputes the converted totals.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted


        Dim codigoMonedaGlobal As String = txtmondeda.SelectedValue

        txttipocambio.Text = traertarifasTipoCambioGlobal(codigoMonedaGlobal.ToString)


    End Sub


    ''' <summary>
    ''' Any rate change, whether typed or from the currency combo, refreshes the other-currency
    ''' totals.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged

        CargarTotalesOtrasMonedas()

    End Sub

    ''' <summary>
    ''' The comparison is on text: only exactly "1.00" hides the panel, while "1" or "1.0000" go
    ''' through the conversion.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()

        If txttipocambio.Text <> "1.00" Then

            ' When the local and global currencies differ, the totals are multiplied by the rate;
            ' otherwise they are divided. Example: subtotal 1000 at rate 0.5 shows 500.00 when
            ' multiplying, and at rate 500 shows 2.00 when dividing.
            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then

                ' These captions show the global currency code next to the original totals.
                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal

                ' Empty totals become "0" so the CDec conversions below do not fail.
                If lblsubtotal1.Text = "" Then lblsubtotal1.Text = "0"
                If lbldescuentos.Text = "" Then lbldescuentos.Text = "0"
                If lblimpuestos.Text = "" Then lblimpuestos.Text = "0"
                If lblsubtotal2.Text = "" Then lblsubtotal2.Text = "0"
                If lbltotaltotal.Text = "" Then lbltotaltotal.Text = "0"

                Dim valormonedaPago As String

                ' When the selected currency is the global one, the converted block is labelled
                ' with the local currency instead.
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    valormonedaPago = VariablesLocales.MonedaLocal
                Else
                    valormonedaPago = txtmondeda.SelectedValue.ToString
                End If


                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = valormonedaPago
                lblmonedaExtrangera1.Text = valormonedaPago
                lblmonedaExtrangera5.Text = valormonedaPago
                lblmonedaExtrangera3.Text = valormonedaPago
                lblmonedaExtrangera4.Text = valormonedaPago

                ' "N2" rounds to two decimals with group separators from the current culture.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else

                ' Non-numeric text (for example, while the user is typing) or a zero rate hides
                ' the panel, which avoids dividing by zero.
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
                ' In this branch the converted block is labelled with the selected currency
                ' itself.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' Divides by the rate. Example: a total of 1000 at rate 500 gives "2.00".
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If

        Else

            gbtotalesmonedext.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Enter adds the current product and refocuses the code box. Every other key is then filtered
    ''' so that only digits, one decimal point and at most two decimals are accepted.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress

        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' The key code is converted to a string and compared numerically; code 8, backspace, is
        ' always accepted.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else

            Dim Entero As Boolean = False
            Dim aux As Int32 = 0

            ' Entero becomes True once a "." is seen. Because of AndAlso, aux is only incremented
            ' when there is no selection and the caret is after the dot.
            For i As Integer = 0 To txtdesccompra.Text.Length - 1

                If txtdesccompra.Text(i) = "."c Then Entero = True
                ' Math.Min of the incremented value and aux - 1 yields the value before the
                ' increment, so the test fails on the dot and first decimal and fires on the
                ' second. Example: "5.25" with the caret at the end is blocked at the final "5",
                ' while "5.2" still accepts a key.
                If Entero = True AndAlso txtdesccompra.SelectionLength = 0 AndAlso txtdesccompra.SelectionStart > txtdesccompra.Text.IndexOf(".") AndAlso Math.Min(System.Threading.Interlocked.Increment(aux), aux - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            Next i

            ' Codes 48 to 57 are the digits 0 to 9. Code 46, ".", is accepted only when the text
            ' has no dot yet, and every other key (including Enter after it was processed) is
            ' swallowed.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = If(Entero = True, True, False)
            Else
                e.Handled = True
            End If
        End If
    End Sub


    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click


        Dim service As AccesoLocalDB.FentabexToolsServiceLocal = New AccesoLocalDB.FentabexToolsServiceLocal()

        If btnImprimir.Enabled = False Then

            MsgBox("El Boton esta desabilitado")
            Exit Sub

        End If

        ' Printing is blocked only when credit validation is active and no payment has been saved;
        ' with validation off, printing always proceeds.
        Dim pagosComprobados As Boolean = True

        If PagoguardadoP = False AndAlso ValidacionesCreditoFacturaActivas() Then

            pagosComprobados = False
        End If


        If pagosComprobados = True Then

            ' The invoice data is fetched by the client identifier and the document number, which
            ' is converted from txtDocu with CInt.
            Dim dsInfoFactura As DataSet = service.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))

            ' The print routines receive the dataset without its "Table6" table.
            dsInfoFactura.Tables.Remove(dsInfoFactura.Tables("Table6"))

            ' While lblHacienda still shows its own name as its text, the plain ticket is printed.
            ' Otherwise the quick ticket is printed together with vverClaveHacienda.
            If lblHacienda.Text = "lblHacienda" Then

                PrintTicket(dsInfoFactura, vPagaConLocal, vVueltoLocal, False)
            Else
                PrintTicketRapido(dsInfoFactura, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
            End If

        Else

            ' Yes hands over to btnEmitir_Click with the same sender and arguments; No prints
            ' nothing.
            If MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                btnEmitir_Click(sender, e)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Undoes a rejected client choice. Besides clearing the discount and e-mail, it puts back the
    ''' price level captured before the search and reapplies it through AsignarPrecioVentaDefault.
    ''' Because the value is passed as Object, it carries whatever type precioVentaDefault held.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

End Class
