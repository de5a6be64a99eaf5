' Handles picking the invoice customer, loading a grid line into the entry boxes, deleting that
' line on the server, and refreshing amounts after a currency or exchange-rate change. The
' customer button opens frmBusquedaClienteFactura modally and copies its results into form-level
' state: name, ID fields, credit flag, price list, fixed discount and email. When the chosen
' customer has no credit left and credit checks are on, the code calls SolicitarAutorizacionAccion
' and reads VariablesLocales.UsuarioRolAutorizador. If that authorization is refused,
' RestablecerClienteNoAutorizado rolls the selection back. Clicking a grid line switches the form
' into remove mode, and btn_quitarPro_Click calls EliminarLineaFacturaPV, then reloads totals and
' lines and returns the form to add mode.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports System.Data
Imports System.Data.SqlClient
Imports FontAwesome.Sharp
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

    '//GESTIÓN CORREOS 27-02-2020
    '//GESTIÓN CORREOS 27-02-2020 FIN
    '//27-02-2020 - Variable descuento fijo cliente
    '//27-02-2020 - Variable descuento fijo cliente
    '//24-02-2020 exoneracion impuestos
    '//24-02-2020 exoneracion impuestos
    '//07-04-2021 Precio venta por cliente
    '//07-04-2021 Precio venta por cliente


    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        ' The four branches below only decide whether the customer search may open directly. Each
        ' copy then runs the same sequence: copy the identity, apply the price list, run the
        ' credit check, then copy the fixed discount and email. The choice depends on whether the
        ' grid has lines, whether the customer is the generic one, and the fixed discount text.
        If txtbuscarClientes.Enabled = True Then

            ' With an empty grid no line has been priced yet, so the customer can change freely
            ' and the search opens at once in the final Else branch.
            If DGVFACTURA.RowCount <> 0 Then

                ' The generic customer carries no fixed discount that the existing lines depend
                ' on, so it may be replaced even when lines exist.
                If txtnombreCliente.Text <> "CLIENTE GENERICO" Then


                    ' desc_fijo_cliente is compared as text, so only the exact string "0.000"
                    ' opens the search without a prompt. A different spelling of zero such as "0",
                    ' or an empty discount with a customer name present, goes to the restart
                    ' prompt below.
                    If desc_fijo_cliente <> "0.000" Then
                        ' Both must be empty, meaning no customer and no discount are loaded yet.
                        ' VB's And evaluates both sides. Any other combination asks whether to
                        ' restart the invoice.
                        If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                            ' ShowDialog blocks until the search closes, and its value properties
                            ' are read only afterwards. The name box takes valueNombreCliente
                            ' whatever it holds, including when nothing was picked.
                            Dim busquedaCliente = New frmBusquedaClienteFactura
                            busquedaCliente.ShowDialog()
                            txtnombreCliente.Text = busquedaCliente.valueNombreCliente
                            ' A missing ID type leaves the ID fields blank and skips the credit
                            ' check, so creditoClienteDisponible keeps its earlier value. The
                            ' customer's price list is still applied.
                            If IsNothing(busquedaCliente.valuecoditipocedula) Then
                                vcedulaTipo = ""
                                vcedulaCliente = ""

                                '//07-04-2021 Precio Venta por cliente
                                precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                                AsignarPrecioVentaDefault(precioVentaDefault)
                                '//07-04-2021 Precio Venta por cliente
                            Else
                                ' The ID fields are filled before the credit check, so they stay
                                ' set unless a rejection below blanks them.
                                vcedulaTipo = busquedaCliente.valuecoditipocedula
                                vcedulaCliente = busquedaCliente.valuecedulacliente

                                '//GESTIÓN CORREOS 27-02-2020
                                creditoClienteDisponible =
                                    IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                                '//GESTIÓN CORREOS 27-02-2020 FIN

                                '//07-04-2021 Precio Venta por cliente
                                Dim precioVentaAnterior = precioVentaDefault
                                ' The price list in force before this search is kept in
                                ' precioVentaAnterior. The new list is applied before the credit
                                ' check, so only RestablecerClienteNoAutorizado can undo it if
                                ' authorization is refused.
                                precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                                AsignarPrecioVentaDefault(precioVentaDefault)
                                '//07-04-2021 Precio Venta por cliente


                                '//06-10-2021 Venta Credito
                                If creditoClienteDisponible = False Then
                                    ' Runs only when the available credit from the search is
                                    ' negative and ValidacionesCreditoFacturaActivas returns True.
                                    ' A value of exactly zero still counts as available credit.
                                    If ValidacionesCreditoFacturaActivas() = True Then
                                        If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                            ' The decision below is read from
                                            ' VariablesLocales.UsuarioRolAutorizador as it stands
                                            ' once SolicitarAutorizacionAccion returns.
                                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                            ' Only authorizer roles 02 and 03 can reject. Any
                                            ' other value falls out of the Select, and the
                                            ' customer is kept.
                                            Select Case VariablesLocales.UsuarioRolAutorizador
                                                Case "02"
                                                    ' Inside this block RolCambioCreditoCliente is "",
                                                    ' DEFAULT, DUENO or ADMINDUENO. An authorizer with
                                                    ' role 02 therefore passes under DEFAULT or
                                                    ' ADMINDUENO and is rejected under "" or DUENO.
                                                    If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                        ' Name and ID are blanked here before the rollback,
                                                        ' so the form is left with no customer at all.
                                                        txtnombreCliente.Text = ""
                                                        vcedulaTipo = ""
                                                        vcedulaCliente = ""
                                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                        ' Leaving here skips the discount and email
                                                        ' assignments after this block. The price list applied
                                                        ' above has been set back to the previous one.
                                                        Exit Sub
                                                    End If
                                                Case "03"
                                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                        txtnombreCliente.Text = ""
                                                        vcedulaTipo = ""
                                                        vcedulaCliente = ""
                                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                        Exit Sub
                                                    End If

                                            End Select

                                        End If
                                    End If
                                End If
                                '//06-10-2021 Venta Credito Fin

                            End If
                            ' Reached only when no rejection occurred. The discount and email are
                            ' copied in both ID branches, and focus moves to the product code for
                            ' the next line.
                            desc_fijo_cliente = busquedaCliente.desc_cliente
                            '//GESTIÓN CORREOS 27-02-2020
                            vCorreoCliente = busquedaCliente.valueCorreoCliente
                            '//GESTIÓN CORREOS 27-02-2020 FIN
                            txtcodpro.Focus()
                        Else
                            ' Changing a customer who has a fixed discount while lines exist is
                            ' done by restarting the invoice in a new form. Answering No keeps the
                            ' current customer and lines unchanged.
                            If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                ' Close does not end this handler, so the lines after it still
                                ' run. They reset the authorizer role to 03 and open an empty
                                ' invoice form.
                                Me.Close()
                                VariablesLocales.UsuarioRolAutorizador = "03"
                                Dim impresionf = New frmFacturaRomana
                                impresionf.Show()
                            End If
                        End If

                    Else


                        ' Branch for a fixed discount of exactly "0.000": the search opens without
                        ' the restart prompt, and the steps match the copy above.
                        Dim busquedaCliente = New frmBusquedaClienteFactura
                        busquedaCliente.ShowDialog()
                        txtnombreCliente.Text = busquedaCliente.valueNombreCliente
                        ' Same no-ID handling as above: ID fields are blanked and the credit check
                        ' and the credit flag are skipped.
                        If IsNothing(busquedaCliente.valuecoditipocedula) Then
                            vcedulaTipo = ""
                            vcedulaCliente = ""


                            '//07-04-2021 Precio Venta por cliente
                            precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                            '//07-04-2021 Precio Venta por cliente


                        Else
                            vcedulaTipo = busquedaCliente.valuecoditipocedula
                            vcedulaCliente = busquedaCliente.valuecedulacliente

                            '//GESTIÓN CORREOS 27-02-2020
                            creditoClienteDisponible =
                                    IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                            '//GESTIÓN CORREOS 27-02-2020 FIN


                            '//07-04-2021 Precio Venta por cliente
                            Dim precioVentaAnterior = precioVentaDefault
                            ' The earlier price list is saved here too, because a refusal below
                            ' must put it back.
                            precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                            '//07-04-2021 Precio Venta por cliente

                            '//06-10-2021 Venta Credito
                            If creditoClienteDisponible = False Then
                                If ValidacionesCreditoFacturaActivas() = True Then
                                    If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                        SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                        Select Case VariablesLocales.UsuarioRolAutorizador
                                            Case "02"
                                                ' Role 02 authorizers pass only under DEFAULT or
                                                ' ADMINDUENO, which are the values reachable here.
                                                If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                    Exit Sub
                                                End If
                                            Case "03"
                                                ' As in the first copy, this condition always holds
                                                ' inside the block, so a role 03 authorizer always
                                                ' rejects.
                                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                    Exit Sub
                                                End If

                                        End Select


                                    End If
                                End If
                            End If
                            '//06-10-2021 Venta Credito Fin

                        End If
                        ' The discount is overwritten with the new customer's value, so a customer
                        ' with a fixed discount moves this form back onto the prompting path next
                        ' time.
                        desc_fijo_cliente = busquedaCliente.desc_cliente
                        '//GESTIÓN CORREOS 27-02-2020
                        vCorreoCliente = busquedaCliente.valueCorreoCliente
                        '//GESTIÓN CORREOS 27-02-2020 FIN
                        txtcodpro.Focus()
                    End If

                Else
                    ' Branch for the generic customer with lines present: the search opens
                    ' directly with no discount prompt.
                    Dim busquedaCliente = New frmBusquedaClienteFactura
                    busquedaCliente.ShowDialog()
                    txtnombreCliente.Text = busquedaCliente.valueNombreCliente
                    ' A customer without an ID type skips the credit check, as in the other
                    ' copies.
                    If IsNothing(busquedaCliente.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""

                        '//07-04-2021 Precio Venta por cliente
                        precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        '//07-04-2021 Precio Venta por cliente

                    Else
                        vcedulaTipo = busquedaCliente.valuecoditipocedula
                        vcedulaCliente = busquedaCliente.valuecedulacliente

                        '//GESTIÓN CORREOS 27-02-2020
                        creditoClienteDisponible =
                                    IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                        '//GESTIÓN CORREOS 27-02-2020 FIN

                        '//07-04-2021 Precio Venta por cliente
                        Dim precioVentaAnterior = precioVentaDefault
                        ' The price list from before the search is saved so a refused
                        ' authorization can restore it.
                        precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        '//07-04-2021 Precio Venta por cliente

                        '//06-10-2021 Venta Credito
                        If creditoClienteDisponible = False Then
                            If ValidacionesCreditoFacturaActivas() = True Then
                                ' Same grouping as above: (A And role not 01) Or (B And role not
                                ' 01 And role not 02).
                                If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case VariablesLocales.UsuarioRolAutorizador
                                        Case "02"
                                            If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03"
                                            If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                                Exit Sub
                                            End If

                                    End Select

                                End If
                            End If
                        End If
                        '//06-10-2021 Venta Credito Fin

                    End If
                    ' Discount and email are copied only when the customer was accepted, because
                    ' the rejection paths exit before this line.
                    desc_fijo_cliente = busquedaCliente.desc_cliente
                    '//GESTIÓN CORREOS 27-02-2020
                    vCorreoCliente = busquedaCliente.valueCorreoCliente
                    '//GESTIÓN CORREOS 27-02-2020 FIN
                    txtcodpro.Focus()
                End If
            Else
                ' Branch for an empty grid: no line depends on the current customer, so the search
                ' opens without any prompt.
                Dim busquedaCliente = New frmBusquedaClienteFactura
                busquedaCliente.ShowDialog()
                txtnombreCliente.Text = busquedaCliente.valueNombreCliente
                If IsNothing(busquedaCliente.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""

                    '//07-04-2021 Precio Venta por cliente
                    precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                    '//07-04-2021 Precio Venta por cliente

                Else
                    ' The identified-customer path also computes creditoClienteDisponible from the
                    ' search's available credit.
                    vcedulaTipo = busquedaCliente.valuecoditipocedula
                    vcedulaCliente = busquedaCliente.valuecedulacliente

                    '//GESTIÓN CORREOS 27-02-2020
                    creditoClienteDisponible =
                        IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                    '//GESTIÓN CORREOS 27-02-2020 FIN


                    '//07-04-2021 Precio Venta por cliente
                    Dim precioVentaAnterior = precioVentaDefault
                    ' precioVentaAnterior is local to this branch and is the value
                    ' RestablecerClienteNoAutorizado reapplies on refusal.
                    precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                    '//07-04-2021 Precio Venta por cliente

                    '//06-10-2021 Venta Credito
                    If creditoClienteDisponible = False Then
                        If ValidacionesCreditoFacturaActivas() = True Then
                            ' Example: user role 03 with ADMINDUENO matches the second part, so
                            ' authorization is requested.
                            If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case VariablesLocales.UsuarioRolAutorizador
                                    Case "02"
                                        ' With ADMINDUENO and a role 02 authorizer this test
                                        ' fails, so the customer is kept.
                                        If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03"
                                        ' Any authorizer with role 03 lands here and the selection
                                        ' is undone.
                                        If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", 0, "Permisos insuficientes")
                                            Exit Sub
                                        End If

                                End Select

                            End If
                        End If
                    End If
                    '//06-10-2021 Venta Credito Fin

                End If
                ' Focus goes to the product code so the next line can be typed right after
                ' choosing the customer.
                desc_fijo_cliente = busquedaCliente.desc_cliente
                '//GESTIÓN CORREOS 27-02-2020
                vCorreoCliente = busquedaCliente.valueCorreoCliente
                '//GESTIÓN CORREOS 27-02-2020 FIN
                txtcodpro.Focus()
            End If
        Else
            ' Reached only when the search box is disabled.
            MsgBox("El Botón esta desabilitado")
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked invoice line into the entry boxes for removal. Entry is locked and only
    ''' the remove button is enabled, which btn_quitarPro_Click reverses after a successful
    ''' deletion.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick

        ' Lines can be picked only while PagoguardadoP is False. Otherwise the click changes
        ' nothing.
        If PagoguardadoP = False Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False

            Dim vContador As Integer
            ' The row comes from DGVFACTURA.CurrentCell, not from the event arguments.
            vContador = DGVFACTURA.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVFACTURA.Rows(vContador)

            'se injresan los datos en los txt
            txtcodpro.Text = fila.Cells(1).Value
            ' Columns 1 and 3 hold the product code and quantity that btn_quitarPro_Click later
            ' sends to EliminarLineaFacturaPV.
            txtCantidad.Text = fila.Cells(3).Value

            '//27-02-2020 - Precio Descuento Fijo Cliente
            Dim precioDescuentoFijoDelCliente As Decimal = 0
            ' An empty discount leaves the subtracted amount at zero, so the full column 11 value
            ' is used.
            If desc_fijo_cliente = "" Then

            Else
                ' The string is converted implicitly to Decimal using the current culture, the one
                ' the customer search wrote it with. For example, "10.000" gives 10 and "5.500"
                ' gives 5.5. Non-numeric text throws InvalidCastException.
                precioDescuentoFijoDelCliente = desc_fijo_cliente
            End If

            ' Column 11 minus the customer's fixed discount. Example: 15 with "10.000" gives 5,
            ' which is shown; 8 gives -2, and the box is cleared.
            Dim nombreDescuento As Decimal = CDec(fila.Cells(11).Value - precioDescuentoFijoDelCliente)
            '//27-02-2020 - Precio Descuento Fijo Cliente

            '//12-08-2022 Nuevo Parametro Venta Precios Sin Impuestos
            Dim precioConDecimales As Decimal
            ' Only the exact text "1" takes the price from column 4. Any other value, including
            ' empty, uses column 12.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                'Aqui va precio sin impuesto pero con descuentos
                precioConDecimales = CDec(fila.Cells(4).Value)
            Else
                'Aqui va precio actual
                precioConDecimales = CDec(fila.Cells(12).Value)
            End If
            '//12-08-2022 Nuevo Parametro Venta Precios Sin Impuestos

            If nombreDescuento > 0 Then
                ' Only a positive remainder is shown. Otherwise txtdesccompra is cleared.
                txtdesccompra.Text = nombreDescuento
            Else
                txtdesccompra.Text = ""
            End If

            '//24-02-2020 exoneracion impuestos
            If exoneracionImpuestoActivo = True Then
                ' With tax exemption active the price box is left empty and the handler stops
                ' here. The discount box has already been filled.
                txtprecio.Text = ""
                Exit Sub
            End If
            '//24-02-2020 exoneracion impuestos

            txtprecio.Text = precioConDecimales

        End If


    End Sub

    ''' <summary>
    ''' Deletes the selected line on the server and refreshes the form. When the company setting
    ''' asks for it, a role 03 user must first obtain authorization.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        ' Both variables read the same Instancia property. Calls go through wbs, and the Catch
        ' blocks abort ws.
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim wbs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            '//27-02-2022 se agrega parametro para validar o no la eliminacion de linea
            Dim dt As DataTable = New DataTable
            Dim SolicitarAutorizacion As Boolean
            SolicitarAutorizacion = False
            ' Company settings arrive as attribute/value rows, and the loop looks for the
            ' line-deletion switch. Rows with a null attribute are skipped, a later matching row
            ' overrides an earlier one, and with no match the switch stays False.
            dt = wbs.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)

            For Each row As DataRow In dt.Rows
                If Not IsDBNull(row("atributo")) Then
                    If row("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        ' Convert.ToBoolean accepts Booleans, numbers (non-zero is True) and the
                        ' strings True or False in any case. Other text such as "1" raises
                        ' FormatException, and DBNull raises InvalidCastException; neither is
                        ' among the types caught below.
                        SolicitarAutorizacion = Convert.ToBoolean(row("valor"))
                    End If
                End If
            Next

            '//27-02-2022 se agrega parametro para validar o no la eliminacion de linea

            '//23-07-2020 Validar Supervisor para elimnar
            If SolicitarAutorizacion = True And VariablesLocales.UsuarioRol = "03" Then
                ' Only role 03 users are challenged, and only when the setting is on. The
                ' authorization type passed is TipoAutorizacionCambioPrecioFactura.
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")

                ' If UsuarioRolAutorizador reads 03 after the request, the deletion is refused.
                ' Any other value lets it proceed.
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Exit Sub
                End If
                ' ValidarCamposProducto reports through validacionPro and RspuestaValidacionPro,
                ' which are read right after the call.
                Call ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)

                Else
                    Dim respuestadeleteproducto As String

                    ' txtDocu.Text and txtCantidad.Text go through CInt and CDec before the call.
                    ' Non-numeric text throws InvalidCastException, which is not one of the caught
                    ' types.
                    respuestadeleteproducto = wbs.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                    ' Only the exact reply EXITO counts as success. Any other reply is shown to
                    ' the user as the server's message.
                    If respuestadeleteproducto.ToString() = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        ' Totals are recomputed and the grid is reloaded from the server document.
                        ' Then entry reopens and the remove button is disabled, which returns the
                        ' form to the add mode that DGVFACTURA_CellContentClick left.
                        traertarifastotales()
                        '//RECARGA DE PRODUCTOS EN EL GRID
                        CargarProductos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")

                    Else
                        MsgBox("MENSAJE:" & respuestadeleteproducto.ToString())
                    End If
                End If
            Else
                ' Path with no authorization: the setting is off or the user role is not 03. From
                ' here the steps match the authorized path.
                Call ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)

                Else
                    Dim respuestadeleteproducto As String

                    respuestadeleteproducto = wbs.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                    If respuestadeleteproducto.ToString() = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()
                        '//RECARGA DE PRODUCTOS EN EL GRID
                        CargarProductos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")

                    Else
                        MsgBox("MENSAJE:" & respuestadeleteproducto.ToString())
                    End If
                End If
            End If
            '//23-07-2020 Validar Supervisor para elimnar
        Catch ex As TimeoutException
            ' A timeout shows a message, hides the form and aborts the client, so the invoice is
            ' no longer visible after any of these failures.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this Catch must stay above
            ' the next one. Otherwise the more general handler would take server faults.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            ' Any other communication failure ends the same way: a message, a hidden form and an
            ' aborted client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised only when the user picks a currency, not when code sets
    ''' the selection. The exchange rate is therefore reloaded only on a user's choice.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        '//BUSCAR EL TIPO DE CAMBIO Y VALIDAR SI FUE MODIFICADO POR EL VENDEDOR
        Call traertarifasTipoCambio()

    End Sub

    ''' <summary>
    ''' TextChanged fires for typed and programmatic changes alike, so each keystroke in the rate
    ''' box recalculates the totals in other currencies.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txttipocambio.TextChanged

        Call CargarTotalesOtrasMonedas()

    End Sub

    ''' <summary>
    ''' Undoes a customer pick whose credit authorization was refused: it clears the fixed discount
    ''' and email and reapplies the price list saved before the search. Callers blank the name and
    ''' ID themselves and exit right after.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

End Class
