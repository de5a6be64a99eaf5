' Loads an existing invoice into the credit-note form from a remote service, shows its payment
' status, history and product lines, converts its totals to a second currency, and can delete an
' unfinished credit note. CargarEditar stores the invoice keys in form fields, fills the combos,
' then calls traerDatosVerFactura, which fetches the invoice and chains into the rate, history and
' product loads. Writing txttipocambio.Text, whether from the invoice or from a currency change,
' fires CargarTotalesOtrasMonedas to recompute the converted totals. Each service call uses the
' shared client from FentabexToolsServiceClientInstance.Instancia and the same three catch
' handlers, which show a message, hide the form and abort that client.
Imports System.Drawing.Printing
Imports System.Web.UI.WebControls
Imports System.Math
Imports System.ServiceModel
Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the temporary credit note on the service side, keyed by client id, invoice number,
    ''' credit-note number and the user's branch, terminal, location, name and time zone.
    ''' </summary>
    Public Sub EliminarNCSinTerminar()
        Dim FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = ValraVo.FentabexToolsServiceClientInstance.Instancia
            ' Without a credit-note number there is nothing to delete, so only a message is shown
            ' and the service is not called.
            If txt_n_nc.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema Factura NO asignada Correctamente")
            Else
                client.EliminarNCCLIENTESTemporal(id_cliente_ws, txtDocu.Text, txt_n_nc.Text, UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, Usuario, ZonaHoraria)
            End If
        Catch ex As TimeoutException
            ' TimeoutException and FaultException come before CommunicationException because
            ' FaultException derives from CommunicationException; if the order were reversed the
            ' general handler would catch server faults first.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborting discards the shared channel rather than closing it, because a faulted
            ' channel cannot be closed normally; later calls through Instancia depend on how that
            ' holder replaces it.
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error interno
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error de comunicación.
        End Try
    End Sub
    ''' <summary>
    ''' Reads the rate for the selected currency and writes it to txttipocambio, whose TextChanged
    ''' handler then recomputes the converted totals.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim tabletarifas As New DataSet
            ' An empty currency combo leaves the rate untouched.
            If txtmondeda.Items.Count = 0 Then
            Else
                Dim idmoneda As String = txtmondeda.SelectedValue
                tabletarifas = client.SelecttarifasTipoCambio(id_cliente_ws, idmoneda.ToString)
                ' Only the first row's "tarifa" is used; an empty result throws
                ' IndexOutOfRangeException, which none of the three handlers catch, so it reaches
                ' the caller.
                txttipocambio.Text = (tabletarifas.Tables(0).Rows(0)("tarifa").ToString)
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error interno
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error de comunicación.
        End Try
    End Sub
    ''' <summary>
    ''' Fetches today's rate for the invoice currency and shows the pending balance converted at it.
    ''' It assumes a currency is already selected and that lblmontoPE is filled, which
    ''' traerDatosVerFactura does before calling it.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim tabletarifas As New DataSet
            Dim idmoneda As String = txtmondeda.SelectedValue
            tabletarifas = client.SelecttarifasTipoCambio(id_cliente_ws, idmoneda.ToString)
            ' TipoCambioActual receives the rate text and is then used as a divisor; a rate of 0
            ' makes the division throw.
            TipoCambioActual = (tabletarifas.Tables(0).Rows(0)("tarifa").ToString)
            lblnewTC.Text = TipoCambioActual
            ' Worked example: pending 52,000.00 at a rate of 520 gives 100.00.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error interno
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error de comunicación.
        End Try
    End Sub
    ''' <summary>
    ''' Fills DGVFACTURA with the invoice's products at the given location; the parameters shadow
    ''' the form's own id_cliente_ws, so the value passed in is the one sent.
    ''' </summary>
    Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim dt_recepcion As New DataSet
            dt_recepcion = client.SelectProductosFacturaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)
            ' Only the first table of the result is bound; binding replaces any earlier grid
            ' source.
            DGVFACTURA.DataSource = dt_recepcion.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error interno
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error de comunicación.
        End Try
    End Sub

    ''' <summary>
    ''' When the sale condition is "02" the credit-term combo is enabled. Any other value disables
    ''' it and calls CargarPlazocredito again.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        'Solo activa el combo para plazos de credito cuando la condicion venta es credito
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If
    End Sub
    ''' <summary>
    ''' F1 runs the search handler and F10 the price-change handler, both receiving this key event's
    ''' arguments.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)

            Case Keys.F10

                btn_cambioprecio_Click(sender, e)
            ' Escape returns the form to product-entry mode: code, quantity and add are enabled,
            ' remove is disabled, and focus goes to the product code.
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()

        End Select
    End Sub
    ''' <summary>
    ''' Runs on a user choice only, not when code sets SelectedValue, so loading an invoice does not
    ''' fetch a new rate here.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        'Trae las tarifas del tipo de cambio 
        traertarifasTipoCambio()

    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Fills the second-currency totals panel from the local totals and txttipocambio. The panel is
    ''' hidden only when the rate text is exactly "1.00"; a value such as "1" still counts as a
    ''' conversion.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            ' When the local and global currencies differ, totals are multiplied by the rate and
            ' the panel is labelled in the global currency; otherwise they are divided by it.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                ' Blank totals are set to "0" so the CDec conversions below do not throw on an
                ' empty string.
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
                Dim MonedaVal As String
                ' The foreign-currency caption shows MonedaLocal when the combo holds
                ' MonedaGlobal, otherwise the selected code.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    MonedaVal = MonedaLocal
                Else
                    MonedaVal = txtmondeda.SelectedValue.ToString
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = MonedaVal
                lblmonedaExtrangera1.Text = MonedaVal
                lblmonedaExtrangera5.Text = MonedaVal
                lblmonedaExtrangera3.Text = MonedaVal
                lblmonedaExtrangera4.Text = MonedaVal
                ' Worked example: subtotal 100 at rate 520 shows 52,000.00.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                ' These blank-to-zero defaults repeat the other branch because each branch
                ' converts the labels independently.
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
                lblmonedaExtrangera.Text = (txtmondeda.SelectedValue).ToString
                lblmonedaExtrangera1.Text = (txtmondeda.SelectedValue).ToString
                lblmonedaExtrangera5.Text = (txtmondeda.SelectedValue).ToString
                lblmonedaExtrangera3.Text = (txtmondeda.SelectedValue).ToString
                lblmonedaExtrangera4.Text = (txtmondeda.SelectedValue).ToString
                ' Worked example: subtotal 52,000 at rate 520 shows 100.00. A rate of 0 makes CDec
                ' division throw DivideByZeroException, which this method does not catch.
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
    ''' Entry point for opening an invoice. The v* fields must be set first because
    ''' traerDatosVerFactura and CargarProductos read them.
    ''' </summary>
    Sub CargarEditar(facturaPV As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String)
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion
        vClaveReferencia = pClave
        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion
        ' The combos are filled before traerDatosVerFactura because it sets their SelectedValue; a
        ' value missing from an unfilled list would not be selected.
        CargarCondicionVenta()
        CargarMediosPagos()
        CargarMonedas()
        CargarPlazocredito()

        traerDatosVerFactura()
        CargarMotivosNC()
        CargarComboCuentasFormasPago()
        CargarProductos(id_cliente_ws, vConsultaLocalizacion, vConsultaFacturaPV)
        ' A reference key of "0" means there is no referenced invoice, so the label stays hidden.
        If (vClaveReferencia <> "0") Then
            lblclavereferencia.Visible = True
            lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferencia
        End If
        ' The term combo, print, email and send buttons and the client and line groups are locked.
        ' Only emitting stays enabled, and this assignment comes after the pending-balance check
        ' in traerDatosVerFactura.
        txtplazocredito.Enabled = False
        btnEmitir.Enabled = True
        btnImprimir.Enabled = False
        btnenviaremail.Enabled = False
        btEnviarHacienda.Enabled = False
        gruDatoscliente.Enabled = False
        'Groupo datos del cliente
        grbdatoslinea.Enabled = False
        ' Defaults the reason to "01" and the payment form to the second item; SelectedIndex 1
        ' throws ArgumentOutOfRangeException if the combo has fewer than two entries.
        CBMotivosNC.SelectedValue = "01"
        txtFormaPago.SelectedIndex = 1
        HistoricoPagosFactura()

    End Sub
    ''' <summary>
    ''' Maps one invoice from the result set to the form. Table 0 row 0 holds the header, table 1
    ''' optionally holds the client email, and table 2 row 0 holds payment aggregates. A missing
    ''' header or aggregate row throws IndexOutOfRangeException, which the handlers do not catch.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim dt_recepcion As New DataSet
            Dim idmoneda As String
            idmoneda = txtmondeda.SelectedValue
            dt_recepcion = client.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            txtterminal.Text = (dt_recepcion.Tables(0).Rows(0)("N° Terminal").ToString)
            txtubicacion.Text = (dt_recepcion.Tables(0).Rows(0)("Localización").ToString)
            txtsucursal.Text = (dt_recepcion.Tables(0).Rows(0)("Sucursal").ToString)
            ' txtDocu must be filled here, before CargarHistoricoPagos converts it to an integer.
            txtDocu.Text = (dt_recepcion.Tables(0).Rows(0)("N° Factura").ToString)
            txtnombreCliente.Text = (dt_recepcion.Tables(0).Rows(0)("Clientes").ToString)
            txtCondicionVenta.SelectedValue = (dt_recepcion.Tables(0).Rows(0)("id_condicion_venta").ToString)
            txtplazocredito.SelectedValue = dt_recepcion.Tables(0).Rows(0)("plazo_credito").ToString
            txtmedioPago.SelectedValue = (dt_recepcion.Tables(0).Rows(0)("id_medio_pago").ToString)
            txtmondeda.SelectedValue = (dt_recepcion.Tables(0).Rows(0)("Monedas").ToString)
            vcedulaCliente = (dt_recepcion.Tables(0).Rows(0)("N° Identificación").ToString)   ' iportante 
            vcedulaTipo = (dt_recepcion.Tables(0).Rows(0)("id_tipo_identificacion").ToString)   ' iportante 
            txtobservaciones.Text = dt_recepcion.Tables(0).Rows(0)("Observaciones").ToString
            ' Setting the rate fires TextChanged, so the second-currency totals are computed from
            ' whatever totals are on screen at that moment.
            txttipocambio.Text = dt_recepcion.Tables(0).Rows(0)("Tipo de Cambio").ToString
            lblmontoFac.Text = CDec(dt_recepcion.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(dt_recepcion.Tables(2).Rows(0)("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(dt_recepcion.Tables(2).Rows(0)("totalabono")).ToString("N2")
            lblbalance.Text = CDec(dt_recepcion.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(dt_recepcion.Tables(2).Rows(0)("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(dt_recepcion.Tables(2).Rows(0)("conNC")).ToString("N2")
            ' The count is formatted with "N2" like the amounts, so 3 credit notes show as 3.00.
            lblcantNC.Text = CDec(dt_recepcion.Tables(2).Rows(0)("cantNCs")).ToString("N2")
            lblfechacreacion.Text = dt_recepcion.Tables(0).Rows(0)("Fechas Creación").ToString
            lblfechaPago.Text = dt_recepcion.Tables(0).Rows(0)("Fecha Pago").ToString
            ' The email is optional: with no row in table 1, vCorreoCliente keeps its previous
            ' value.
            If dt_recepcion.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = dt_recepcion.Tables(1).Rows(0)("correo").ToString
            End If
            ' Zero or positive overdue days are shown as the number; negative values show "Sin
            ' Atraso".
            If CInt(dt_recepcion.Tables(0).Rows(0)("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = dt_recepcion.Tables(0).Rows(0)("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If


            ' The pending total is rounded to two decimals before comparing, so 0.004 becomes
            ' "0.00", equals 0, disables emitting and clears the overdue text.
            If CDbl(CDec(dt_recepcion.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2")) = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If
            traertarifastotales(vConsultaLocalizacion)
            CargarHistoricoPagos()
            ' This runs after lblmontoPE is set above, because it divides that label by today's
            ' rate.
            traertarifasTipoCambioActual()
            ' The current-rate group is shown only for invoices not in CRC, together with the
            ' invoice's currency code.
            If (dt_recepcion.Tables(0).Rows(0)("Monedas").ToString <> "CRC") Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = dt_recepcion.Tables(0).Rows(0)("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error interno
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error de comunicación.
        End Try
    End Sub
    ''' <summary>
    ''' Binds the payment history of the invoice in txtDocu to DGVHistorypagos. Non-numeric text
    ''' makes CInt throw InvalidCastException, which is not among the handled exceptions.
    ''' </summary>
    Public Sub CargarHistoricoPagos()
        Dim FentabexToolsServiceClient = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim dt_recepcion As New DataSet
            dt_recepcion = client.SelectHistoricosPagos(id_cliente_ws, CInt(txtDocu.Text))
            DGVHistorypagos.DataSource = dt_recepcion.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error interno
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
            'Se produce cuando un servicio que usa WCF encuentra un error de comunicación.
        End Try
    End Sub


    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

    End Sub

End Class
