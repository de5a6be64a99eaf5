' Runs client selection, exchange-rate totals, discount-field input filtering and ticket printing
' for the restaurant sales invoice form. Client selection opens a modal search dialog and copies
' its tax ID, price list, fixed discount and email into form fields that the rest of the form
' reads. A client whose available credit is negative can be stopped by an authorization step
' driven by the role values in VariablesLocales. Edits to the rate text recompute the converted
' totals from the invoice total labels. Printing fetches the invoice from the web service, and
' needs a saved payment when credit validations are active.
Imports System.Data.SqlClient
Imports ValraVo.Funciones
Imports ValraVo.Utils

Partial Public Class frmFacturaVentaRestau
    Inherits Form

    ''' <summary>
    ''' Chooses how to change the client from three facts: whether the grid has rows, whether the
    ''' name is "CLIENTE GENERICO", and the fixed discount text. Every path except the
    ''' fixed-discount confirmation runs the same sequence. It opens the search dialog, copies the
    ''' tax ID, runs the credit gate, applies the price list, then stores the discount and email.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else

            ' With no invoice rows, the client changes without any discount check, because no
            ' product price depends on the old client yet.
            If DGVFACTURA.RowCount <> 0 Then
                ' Replacing the generic client skips the fixed-discount check and goes straight to
                ' the search.
                If txtnombreCliente.Text <> "CLIENTE GENERICO" Then

                    ' This is an exact text match. A discount of "0.000" opens the search
                    ' directly, while "" or any other text, such as "5.000", goes to the next
                    ' check.
                    If desc_fijo_cliente <> "0.000" Then
                        ' The search opens only when both the name and the discount are empty. A
                        ' named client with a discount other than "0.000" leads to the
                        ' confirmation in the Else branch instead.
                        If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then

                            Dim form14 As New frmBusquedaClienteFactura
                            ' ShowDialog blocks until the search form closes, so the value*
                            ' properties read below hold whatever that form left set.
                            form14.ShowDialog()
                            txtnombreCliente.Text = form14.valueNombreCliente


                            ' A result with no tax ID type skips the credit gate entirely, and
                            ' only its price list is applied.
                            If IsNothing(form14.valuecoditipocedula) Then
                                vcedulaTipo = ""
                                vcedulaCliente = ""
                                precioVentaDefault = form14.valuePrecioVentaCliente
                                AsignarPrecioVentaDefault(precioVentaDefault)

                            Else
                                vcedulaTipo = form14.valuecoditipocedula
                                vcedulaCliente = form14.valuecedulacliente
                                ' Zero counts as available credit. A value of 0 gives True, while
                                ' -0.01 gives False and can trigger the authorization below.
                                creditoClienteDisponible = IIf(form14.valueMontoDisponibleCredito >= 0, True, False)

                                ' AndAlso stops ValidacionesCreditoFacturaActivas from being
                                ' called when credit is available.
                                If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then

                                    If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                        (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then

                                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                        Call Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                                        ' The outcome depends on the authorizer role read after
                                        ' the request returns. Values other than "02" and "03"
                                        ' fall through and keep the client.
                                        Select Case VariablesLocales.UsuarioRolAutorizador
                                            Case "02"

                                                If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And
                                                    VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                    ' On rejection the name, ID, fixed discount and
                                                    ' email are cleared. The price list is not applied
                                                    ' yet, and Exit Sub skips the discount and email
                                                    ' assignment below.
                                                    desc_fijo_cliente = ""
                                                    vCorreoCliente = ""
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                    Exit Sub
                                                End If

                                            Case "03"

                                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                    desc_fijo_cliente = ""
                                                    vCorreoCliente = ""
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                    Exit Sub
                                                End If

                                        End Select
                                    End If
                                End If

                                ' The client's price list is applied only after the credit gate
                                ' passes, so a rejected client never changes the prices.
                                precioVentaDefault = form14.valuePrecioVentaCliente
                                AsignarPrecioVentaDefault(precioVentaDefault)
                            End If


                            ' The discount and email are stored last. The early exits above
                            ' therefore leave them cleared rather than taken from the rejected
                            ' client.
                            desc_fijo_cliente = form14.desc_cliente
                            vCorreoCliente = form14.valueCorreoCliente
                            txtcodpro.Focus()

                        Else
                            ' The client has a fixed discount and the invoice already holds
                            ' products. Changing the client here replaces the whole invoice form
                            ' instead of swapping the client in place.
                            Dim sres As String = MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If sres = DialogResult.Yes Then
                                ' Close does not end this handler, so the lines below still run.
                                ' They set the authorizer role to "03" before the new form is
                                ' created, and then show a fresh, empty invoice form.
                                Me.Close()
                                VariablesLocales.UsuarioRolAutorizador = "03"
                                Dim form14 As New frmFacturaVentaRestau
                                form14.Show()
                            Else
                            End If
                        End If
                    Else
                        ' A client whose fixed discount is exactly "0.000" is replaced without
                        ' confirmation, through the same dialog and credit gate as above.
                        Dim form14 As New frmBusquedaClienteFactura
                        form14.ShowDialog()
                        txtnombreCliente.Text = form14.valueNombreCliente

                        If IsNothing(form14.valuecoditipocedula) Then

                            vcedulaTipo = ""
                            vcedulaCliente = ""

                            precioVentaDefault = form14.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = form14.valuecoditipocedula
                            vcedulaCliente = form14.valuecedulacliente
                            ' Same rule as above, where a negative available amount marks the
                            ' client as over credit.
                            creditoClienteDisponible = IIf(form14.valueMontoDisponibleCredito >= 0, True, False)

                            If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then

                                ' The same role test applies here. For example, a "DUENO" setting
                                ' with user role "03" satisfies the first group and prompts.
                                If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                    (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then

                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    Call Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                                    ' These are the same authorizer rules as the first branch.
                                    ' Rejection clears the name, tax ID, discount and email and
                                    ' exits before any price list is applied.
                                    Select Case VariablesLocales.UsuarioRolAutorizador
                                        Case "02"

                                            If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And
                                            VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                desc_fijo_cliente = ""
                                                vCorreoCliente = ""
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If

                                        Case "03"

                                            If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                desc_fijo_cliente = ""
                                                vCorreoCliente = ""
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                    End Select
                                End If
                            End If

                            ' The price list is applied only for clients that have a tax ID and
                            ' passed, or did not need, the credit gate.
                            precioVentaDefault = form14.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        End If


                        desc_fijo_cliente = form14.desc_cliente
                        vCorreoCliente = form14.valueCorreoCliente
                        txtcodpro.Focus()
                    End If
                Else
                    ' Replacing the generic client on a non-empty invoice uses no discount
                    ' confirmation, only the dialog and credit gate.
                    Dim form14 As New frmBusquedaClienteFactura
                    form14.ShowDialog()
                    txtnombreCliente.Text = form14.valueNombreCliente


                    If IsNothing(form14.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""

                        precioVentaDefault = form14.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else

                        vcedulaTipo = form14.valuecoditipocedula
                        vcedulaCliente = form14.valuecedulacliente
                        creditoClienteDisponible = IIf(form14.valueMontoDisponibleCredito >= 0, True, False)

                        ' The credit gate runs only for clients with a tax ID whose available
                        ' amount is negative, and only when credit validations are active.
                        If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then

                            If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                                (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then

                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                Call Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                                ' An authorizer role of "02" under "ADMINDUENO" or "DEFAULT" keeps
                                ' the client. Any rejection leaves the invoice with an empty name
                                ' and tax ID.
                                Select Case VariablesLocales.UsuarioRolAutorizador
                                    Case "02"

                                        If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And
                                       VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            desc_fijo_cliente = ""
                                            vCorreoCliente = ""
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If

                                    Case "03"

                                        If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            desc_fijo_cliente = ""
                                            vCorreoCliente = ""
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                End Select
                            End If
                        End If

                        precioVentaDefault = form14.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    End If


                    desc_fijo_cliente = form14.desc_cliente
                    vCorreoCliente = form14.valueCorreoCliente
                    txtcodpro.Focus()

                End If
            Else
                ' When the invoice is empty, the search runs whatever the current name or
                ' discount.
                Dim form14 As New frmBusquedaClienteFactura
                form14.ShowDialog()
                txtnombreCliente.Text = form14.valueNombreCliente

                If IsNothing(form14.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""

                    precioVentaDefault = form14.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)

                Else
                    vcedulaTipo = form14.valuecoditipocedula
                    vcedulaCliente = form14.valuecedulacliente
                    creditoClienteDisponible = IIf(form14.valueMontoDisponibleCredito >= 0, True, False)

                    ' Even on an empty invoice, a client over credit must pass the authorization
                    ' before the price list is applied.
                    If creditoClienteDisponible = False AndAlso ValidacionesCreditoFacturaActivas() = True Then

                        If (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01" Or
                            (VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02" Then

                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            Call Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                            ' As in the other branches, only a "02" or "03" authorizer can reject
                            ' here. Other values fall through to the price list below.
                            Select Case VariablesLocales.UsuarioRolAutorizador
                                Case "02"

                                    If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And
                                    VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        desc_fijo_cliente = ""
                                        vCorreoCliente = ""
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If

                                Case "03"

                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        desc_fijo_cliente = ""
                                        vCorreoCliente = ""
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                            End Select
                        End If
                    End If

                    precioVentaDefault = form14.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                End If


                desc_fijo_cliente = form14.desc_cliente
                vCorreoCliente = form14.valueCorreoCliente
                txtcodpro.Focus()

            End If

        End If


    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted is raised for user selections, not for SelectedValue changes made
    ''' in code.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted

        traertarifasTipoCambio()
    End Sub
    ''' <summary>
    ''' This recomputes on every text change, including each keystroke while the rate is typed.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        Call CargarTotalesOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Fills the foreign-currency totals panel from the five total labels and txttipocambio. It
    ''' multiplies by the rate when the local and global currencies differ, and divides otherwise.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()

        ' The comparison is exact text. "1.00" hides the panel, but "1" or "1.0" shows it and
        ' converts at a rate of one.
        If txttipocambio.Text <> "1.00" Then

            ' In this branch the invoice labels are shown in the global currency, and the
            ' converted side shows the local currency, or the selected one if it differs from the
            ' global one.
            If (VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal) Then
                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal

                ' Blank totals become "0" so that the CDec calls below can parse them.
                ' When txttipocambio.Text does not parse as a decimal, the converted totals stay as they are.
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

                Dim mon As String
                ' Picking the global currency in the combo makes the converted side show the local
                ' currency. Any other selection shows that selection.
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    mon = VariablesLocales.MonedaLocal
                Else
                    mon = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = mon
                lblmonedaExtrangera1.Text = mon
                lblmonedaExtrangera5.Text = mon
                lblmonedaExtrangera3.Text = mon
                lblmonedaExtrangera4.Text = mon

                Dim tasa As Decimal
                ' A rate of 0 passes this check and produces 0.00 on every converted total.
                If Not Decimal.TryParse(txttipocambio.Text, tasa) Then Exit Sub
                ' Multiply here, for example a total of 100 at a rate of 550 gives 55,000.00. "N2"
                ' groups thousands by the current culture.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")


            Else
                ' Same blank-to-"0" step as the other branch, because CDec below would fail on an
                ' empty label.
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

                ' SelectedValue must not be Nothing here, since ToString is called on it directly.
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString
                Dim tasa As Decimal
                ' Zero is excluded because the lines below divide by the rate and would raise
                ' DivideByZeroException.
                If Not Decimal.TryParse(txttipocambio.Text, tasa) OrElse tasa = 0 Then Exit Sub
                ' Divide here, for example a total of 55000 at a rate of 550 gives 100.00.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If
        Else
            ' A rate of exactly "1.00" means no conversion is shown, and the previous converted
            ' values stay in their labels.
            gbtotalesmonedext.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enter adds the product and returns focus to the code box. The remaining checks then limit
    ''' the discount to digits, one dot and two decimals.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        ' Enter (13) also continues into the filter below. Because it is not a digit or dot, it
        ' ends with Handled set to True.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If

        ' codigoTecla holds the key code as text. The numeric comparisons below convert it back.
        Dim codigoTecla As String = Convert.ToInt16(e.KeyChar).ToString
        ' Backspace is always let through, even when two decimals are already present, so the
        ' value can be shortened.
        If codigoTecla = 8 Then            ' permitir presionar la tecla borrar
            e.Handled = False
        Else

            Dim tienepunto As Boolean = False        ' para controlar la entrada al evento

            Dim decimales As Integer = 0
            ' Counting starts at the dot and includes it. "12.5" counts 2 and allows the key,
            ' while "12.55" reaches 3 and blocks it. The whole text is scanned, so digits typed
            ' before the dot are blocked too.
            For pos = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text((pos)) = "." Then
                    tienepunto = True
                End If
                If tienepunto = True Then
                    decimales = decimales + 1
                    If decimales >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Only ASCII digits 0 to 9 pass. Letters, signs and other symbols are swallowed.
            If codigoTecla >= 48 AndAlso codigoTecla <= 57 Then
                e.Handled = False
            ElseIf codigoTecla = 46 Then
                ' A dot is accepted only if the text has no dot yet.
                e.Handled = tienepunto
            Else
                e.Handled = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Prints the saved invoice as a ticket. When credit validations are active and no payment is
    ''' saved, it offers to open the payment flow instead.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        ' The service client is obtained before the enabled check, so it is fetched even when the
        ' button is disabled.
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        If btnImprimir.Enabled = True Then

            ' With an empty grid nothing happens and no message is shown.
            If DGVFACTURA.RowCount <> 0 Then

                Dim puedeImprimir As Boolean = True

                ' Printing is blocked only when no payment is saved and credit validations are
                ' active. With validations off, an unpaid invoice still prints.
                If PagoguardadoP = False AndAlso ValidacionesCreditoFacturaActivas() = True Then

                    puedeImprimir = False

                End If

                If puedeImprimir = True Then

                    ' txtDocu.Text must hold an integer, since CInt raises an exception on other
                    ' text.
                    Dim datosFactura As DataSet = servicio.ObtenerInformacionFactura(
                        VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                    ' For non-express invoices the returned DataSet must contain "Table6". Remove
                    ' is handed Nothing otherwise, and DataTableCollection.Remove rejects a null
                    ' table.
                    If cbkEsExpress.Checked = False Then
                        datosFactura.Tables.Remove(datosFactura.Tables("Table6"))
                    End If

                    ' While lblHacienda still shows its own name as text, the plain ticket is
                    ' printed. Any other text selects the fast ticket, which also receives
                    ' vverClaveHacienda.
                    If lblHacienda.Text = "lblHacienda" Then
                        Utils.PrintTicket(datosFactura, vPagaConLocal, vVueltoLocal, False)
                    Else
                        Utils.PrintTicketRapido(datosFactura, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
                    End If

                Else

                    Dim sResult As String = MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If sResult = DialogResult.Yes Then

                        ' After the payment flow returns, this call ends without printing, so the
                        ' user must press Print again.
                        btnEmitir_Click(sender, e)

                        Exit Sub

                    Else

                        Exit Sub

                    End If

                End If

            End If

        Else

            MsgBox("El Boton esta desabilitado")

        End If

    End Sub

End Class
