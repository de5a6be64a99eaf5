' Lets the user pick a customer for the invoice being edited, then re-checks that customer's
' credit against the current user's role and asks for authorization when needed. It also keeps the
' extra panel of totals in another currency up to date and restricts what can be typed into the
' purchase-discount box. The search dialog returns the customer's data through its public fields,
' and the handler copies these into the form's shared state: cédula type and number, price
' default, fixed discount and email. When authorization is refused, the credit path puts that
' state back, and the handler then returns before the discount and email are copied.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVentaLocalEditar
    Inherits Form

    ''' <summary>
    ''' Four branches run the same select-and-verify sequence. They differ only in what comes before
    ''' it: an empty grid, a generic customer, a zero fixed discount, or a non-generic customer with
    ''' an empty name and discount. The one remaining case, a non-generic customer whose fixed
    ''' discount is not "0.000" while the grid has rows, asks to restart the invoice instead.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click

        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        ' With no rows in the grid, the customer can be replaced freely, because no line price or
        ' discount depends on the current one yet.
        If DGVFACTURA.RowCount <> 0 Then

            If txtnombreCliente.Text <> "CLIENTE GENERICO" Then
                ' The literal "0.000" matches the N3 text that TraerDescuentoCliente writes for a
                ' zero discount when "." is the decimal separator. Any other text, including "",
                ' takes this branch.
                If desc_fijo_cliente <> "0.000" Then
                    ' An empty name with an empty discount means no customer is set yet, so
                    ' searching is allowed even though there are rows.
                    If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                        Dim frmBusqCliFactLo = New frmBusquedaClienteFacturaLocal()
                        ' ShowDialog blocks, so the fields read below are the values the search
                        ' form holds after it closes.
                        frmBusqCliFactLo.ShowDialog()

                        Me.txtnombreCliente.Text = frmBusqCliFactLo.valueNombreCliente
                        ' When no id type comes back, the cédula is cleared and only the price
                        ' default is applied. No credit check runs in this case.
                        If IsNothing(frmBusqCliFactLo.valuecoditipocedula) Then
                            vcedulaTipo = ""
                            vcedulaCliente = ""
                            precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = frmBusqCliFactLo.valuecoditipocedula
                            vcedulaCliente = frmBusqCliFactLo.valuecedulacliente

                            ' The old price default is kept so that RestablecerClienteNoAutorizado
                            ' can put it back if authorization is refused.
                            Dim precioVentaAnterior = precioVentaDefault
                            ' An available amount of exactly 0 still counts as having credit. Only
                            ' a negative amount, for example -0.01, sets the flag to False.
                            creditoClienteDisponible = IIf(frmBusqCliFactLo.valueMontoDisponibleCredito >= 0, True, False)

                            'verificar cuando se cambia de cliente para verificar si tiene credito disponible
                            precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                            ' The new price default is applied before the credit check, which is
                            ' why a refusal must re-apply the value saved above.
                            AsignarPrecioVentaDefault(precioVentaDefault)

                            If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then
                                ' Since And binds tighter than Or, authorization is asked for in
                                ' two cases. The first is a user not in role 01 when the setting
                                ' is "", DEFAULT or DUENO. The second is a user in neither role 01
                                ' nor 02 when the setting is "", DEFAULT or ADMINDUENO. For
                                ' example, setting ADMINDUENO with user role 02 asks for nothing,
                                ' while setting DUENO with user role 02 asks.
                                If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    ' The result is read from the shared
                                    ' VariablesLocales.UsuarioRolAutorizador, which this call is
                                    ' expected to set to the role of whoever authorized.
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case VariablesLocales.UsuarioRolAutorizador
                                        Case "02"
                                            If (VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS") Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                ' Returning here skips the discount and email
                                                ' assignments below, so the discount, email and
                                                ' price default are put back first.
                                                Exit Sub
                                            End If
                                        Case "03"
                                            If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                Me.txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        ' Any other authorizer role lets the new customer stand,
                                        ' and execution falls through to copying the discount and
                                        ' email.
                                        Case Else
                                    End Select

                                End If
                            End If

                        End If

                        ' These are copied after both the cédula and no-cédula paths, so even a
                        ' customer without an id type replaces the discount and email.
                        desc_fijo_cliente = frmBusqCliFactLo.desc_cliente
                        vCorreoCliente = frmBusqCliFactLo.valueCorreoCliente

                        ' Focus returns to the product code box so the next line can be entered
                        ' right away.
                        Me.txtcodpro.Focus()
                    Else
                        ' A fixed discount is already on the lines in the grid, so changing the
                        ' customer here means starting the invoice over rather than editing it.
                        Dim ask = MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If ask = DialogResult.Yes Then
                            ' Close does not end this handler. The shared authorizer role is still
                            ' set to "03", and a new invoice form is opened, after this form
                            ' closes.
                            Me.Close()
                            VariablesLocales.UsuarioRolAutorizador = "03"

                            Dim frm = New frmFacturaVentalLocal()
                            frm.Show()
                        End If
                    End If
                Else
                    'busqueda de variable id clliente aqui

                    Dim frmBusqCliFactLo = New frmBusquedaClienteFacturaLocal()
                    ' Same select-and-verify sequence as the first branch, reached when the
                    ' current customer's fixed discount is "0.000".
                    frmBusqCliFactLo.ShowDialog()

                    Me.txtnombreCliente.Text = frmBusqCliFactLo.valueNombreCliente
                    If IsNothing(frmBusqCliFactLo.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = frmBusqCliFactLo.valuecoditipocedula
                        vcedulaCliente = frmBusqCliFactLo.valuecedulacliente

                        Dim precioVentaAnterior = precioVentaDefault
                        creditoClienteDisponible = IIf(frmBusqCliFactLo.valueMontoDisponibleCredito >= 0, True, False)

                        'verificar cuando se cambia de cliente para verificar si tiene credito disponible
                        precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)

                        If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then
                            ' Same role rule as in the first branch: the setting and the user's
                            ' role decide whether authorization is asked for.
                            If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case VariablesLocales.UsuarioRolAutorizador
                                    Case "02"
                                        If (VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS") Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            Me.txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03"
                                        If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            Me.txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case Else
                                End Select

                            End If
                        End If

                    End If

                    desc_fijo_cliente = frmBusqCliFactLo.desc_cliente
                    vCorreoCliente = frmBusqCliFactLo.valueCorreoCliente

                    Me.txtcodpro.Focus()
                End If
            Else
                'busqueda de variable id clliente aqui

                Dim frmBusqCliFactLo = New frmBusquedaClienteFacturaLocal()
                ' Same sequence again, for an invoice with rows whose customer is the generic one.
                frmBusqCliFactLo.ShowDialog()

                Me.txtnombreCliente.Text = frmBusqCliFactLo.valueNombreCliente
                If IsNothing(frmBusqCliFactLo.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = frmBusqCliFactLo.valuecoditipocedula
                    vcedulaCliente = frmBusqCliFactLo.valuecedulacliente

                    Dim precioVentaAnterior = precioVentaDefault
                    creditoClienteDisponible = IIf(frmBusqCliFactLo.valueMontoDisponibleCredito >= 0, True, False)

                    'verificar cuando se cambia de cliente para verificar si tiene credito disponible
                    precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)

                    If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then
                        If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                            Select Case VariablesLocales.UsuarioRolAutorizador
                                Case "02"
                                    If (VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS") Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        Me.txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03"
                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        Me.txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case Else
                            End Select

                        End If
                    End If

                End If

                desc_fijo_cliente = frmBusqCliFactLo.desc_cliente
                vCorreoCliente = frmBusqCliFactLo.valueCorreoCliente

                Me.txtcodpro.Focus()
            End If
        Else
            'busqueda de variable id clliente aqui

            Dim frmBusqCliFactLo = New frmBusquedaClienteFacturaLocal()
            ' Same sequence again, for an invoice with no rows yet.
            frmBusqCliFactLo.ShowDialog()

            Me.txtnombreCliente.Text = frmBusqCliFactLo.valueNombreCliente
            If IsNothing(frmBusqCliFactLo.valuecoditipocedula) Then
                vcedulaTipo = ""
                vcedulaCliente = ""
                precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = frmBusqCliFactLo.valuecoditipocedula
                vcedulaCliente = frmBusqCliFactLo.valuecedulacliente

                Dim precioVentaAnterior = precioVentaDefault
                creditoClienteDisponible = IIf(frmBusqCliFactLo.valueMontoDisponibleCredito >= 0, True, False)

                'verificar cuando se cambia de cliente para verificar si tiene credito disponible
                precioVentaDefault = frmBusqCliFactLo.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)

                If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then
                    If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02") Then
                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                        SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                        Select Case VariablesLocales.UsuarioRolAutorizador
                            Case "02"
                                If (VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS") Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    Me.txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                            Case "03"
                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    Me.txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                            Case Else
                        End Select

                    End If
                End If

            End If

            desc_fijo_cliente = frmBusqCliFactLo.desc_cliente
            vCorreoCliente = frmBusqCliFactLo.valueCorreoCliente

            Me.txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Undoes what the handler set from a refused customer. The discount and email are blanked, and
    ''' the saved price default is re-applied through AsignarPrecioVentaDefault so that later lines
    ''' use the old price. Callers clear the name and cédula themselves.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(ByVal sender As Object,
ByVal e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' A currency change fetches the exchange rates again.
        traertarifasTipoCambio()
    End Sub
    Private Sub txttipocambio_TextChanged(ByVal sender As Object,
    ByVal e As EventArgs) Handles txttipocambio.TextChanged
        ' Each edit of the rate text recomputes the other-currency totals.
        ' CargarTotalesOtrasMonedas also fetches the rates again before it calculates.
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Reads the customer's fixed discount for the current document. It queries the local database
    ''' with the web-service customer id, the document number in txtDocu, and the branch, terminal
    ''' and location boxes.
    ''' </summary>
    Private Sub TraerDescuentoCliente(ByVal identificacioncliente As String)

        Dim WSClientes = FentabexToolsServiceClientInstance.Instancia
        ' FaultException derives from CommunicationException, so its Catch must stay above the
        ' CommunicationException one or it becomes unreachable. Exceptions of other types are not
        ' caught here; an empty result leaves desc_fijo_cliente as it was.
        Try
            Dim dt As New DataSet
            ' CInt runs on txtDocu.Text before the query, so that box must hold an integer.
            dt = New AccesoLocalDB.FentabexToolsServiceLocal().SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text)

            ' When the result has no tables or no rows, desc_fijo_cliente is left unchanged.
            If dt.Tables.Count <> 0 AndAlso dt.Tables(0).Rows.Count <> 0 Then
                Dim descuentoFijo As Decimal = 0.0
                descuentoFijo = dt.Tables(0).Rows(0)("% Desc Fijo")
                ' N3 gives three decimals with group separators, for example 5 becomes "5.000" and
                ' 1234.5 becomes "1,234.500" in a culture with "." as the decimal separator.
                desc_fijo_cliente = descuentoFijo.ToString("N3")
            End If

        Catch tim As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Each failure shows a message, hides this form and aborts the shared service client
            ' instance, so that faulted channel is not reused.
            WSClientes.Abort()

        Catch FEx As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSClientes.Abort()

        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSClientes.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Fills the panel that shows the invoice totals in a second currency, using the rate in
    ''' txttipocambio. It multiplies when the local and global currencies differ and divides when
    ''' they are the same. A rate of "1.00" hides the panel.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        'TOTALES OTRAS MONEDAS
        traertarifasTipoCambio()

        ' This is a text comparison, so the panel is hidden only for exactly "1.00"; "1" or "1.0"
        ' still shows it. A non-numeric rate leaves the totals as they were.
        If Not IsNumeric(txttipocambio.Text) Then Exit Sub
        If txttipocambio.Text <> "1.00" Then
            ' With different currencies, the main labels show the global currency and each total
            ' is multiplied by the rate.
            If (MonedaLocal <> MonedaGlobal) Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal

                ' Empty total labels are set to "0" so the CDec conversions below do not fail on
                ' empty text.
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

                Dim moneda As String = ""

                ' The second currency is the local one when the selected currency is the global
                ' one, and otherwise it is the selected currency itself.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    moneda = MonedaLocal
                Else
                    moneda = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = moneda
                lblmonedaExtrangera1.Text = moneda
                lblmonedaExtrangera5.Text = moneda
                lblmonedaExtrangera3.Text = moneda
                lblmonedaExtrangera4.Text = moneda

                ' Example: a subtotal of 100 at a rate of 540.5 shows as 54,050.00. N2 rounds each
                ' product separately.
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

                ' With the same currency on both sides, the panel is labelled with the selected
                ' currency and the totals are divided by the rate instead.
                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' A rate of 0 leaves the totals as they were.
                If CDec(txttipocambio.Text) = 0 Then Exit Sub
                ' Example: a total of 54050 at a rate of 540.5 shows as 100.00.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If
        Else
            ' Only the exact text "1.00" reaches this line, and it hides the panel.
            gbtotalesmonedext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Limits the discount box to digits and one decimal point, with at most two decimals.
    ''' Backspace always gets through, and Enter adds the product.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(ByVal sender As Object,
ByVal e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        ' Enter (code 13) adds the product and moves focus back to the product code. The key is
        ' then refused below, because it is not a digit.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' The character code's text is compared with 8, which VB converts to a number. So only
        ' Backspace returns early with the key allowed.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False ' allows to delete, just allows you to delete backwards

            Exit Sub
        Else
            Dim punto As Boolean = False
            Dim decimales As Integer = 0
            ' The count starts at the point and includes it. For "12.34", the point, 3 and 4 give
            ' 3, which is over 2, so any further key is refused. "12.3" gives 2, so one more digit
            ' fits.
            For i = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text(i) = "." Then
                    punto = True
                End If
                If punto = True Then
                    decimales = decimales + 1
                    If decimales > 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Codes 48 to 57 are the digits 0 to 9, and these are let through.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString <= 57 Then

                    e.Handled = False
                    'we chack from 48 - 57 like with vb6 when you type 6 it check as chrw(6)
                    Exit Sub
                End If
            End If


            ' A point is accepted only when the text has none yet. Any other character is refused.
            If Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = punto
            Else
                e.Handled = True
            End If

        End If
    End Sub

End Class
