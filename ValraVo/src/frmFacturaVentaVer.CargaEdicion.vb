' Loads an existing sales invoice into this form for viewing and follow-up actions, and keeps its
' currency totals in step with the exchange rate. CargarEditar stores the invoice keys in the
' vConsulta fields and fills the lookup combos. It then calls traerDatosVerFactura, which fills
' the header, balance and tax-submission state from a multi-table DataSet, and CargarProductos,
' which binds the line-item grid. Currency and credit-term lists are cached in VariablesLocales,
' so only the first load calls the service. Writing txttipocambio raises its TextChanged handler,
' which recalculates the converted totals. Every service call uses the same shared client;
' timeouts, faults and communication errors show a message, hide the form and abort that client.
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class frmFacturaVentaVer
    Inherits Form

    ''' <summary>
    ''' Fills the currency combo with id_moneda as the value and nombre_moneda as the display text.
    ''' A DataSet with no tables means the list has not been fetched yet, so the service is called
    ''' once and the result is stored in VariablesLocales.Monedas. Later calls bind straight from
    ''' that cache without a round trip.
    ''' </summary>
    Public Sub CargarMonedas()

        If VariablesLocales.Monedas.Tables.Count = 0 Then

            Dim objCliente = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
                Dim tablaMonedas As New DataSet

                ' Only the first table of the returned DataSet is bound; this same table is read
                ' from the cache on later loads.
                tablaMonedas = wsFentabex.SelectMonedas
                VariablesLocales.Monedas = tablaMonedas

                txtmondeda.DataSource = tablaMonedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                objCliente.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                objCliente.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema comunicación : commProblem")
                Me.Hide()
                objCliente.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If

    End Sub

    ''' <summary>
    ''' Binds the credit-term combo (value Codigo, display Descripcion) from a table cached in
    ''' VariablesLocales.PlazocreditoAux. An empty cached table triggers a single fetch from the
    ''' service, and both branches bind the same two columns.
    ''' </summary>
    Private Sub CargarPlazocredito()

        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            Dim Plazos As DataTable
            Plazos = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()

            VariablesLocales.PlazocreditoAux = Plazos
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"

        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If

    End Sub

    ''' <summary>
    ''' Asks the service to delete the temporary invoice whose number is in txtDocu. It sends the
    ''' customer id, the branch, terminal and location, the user and the time zone. With an empty
    ''' invoice number it only shows a message, so this must run after traerDatosVerFactura has
    ''' filled txtDocu.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim objCliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema Factura NO asignada Correctamente")
            Else
                wsFentabex.EliminarFacturaTemporalPV(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema comunicación : commProblem")
            Me.Hide()
            objCliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the rate for the currency selected in txtmondeda and writes the first row's tarifa
    ''' column into txttipocambio. That write raises txttipocambio_TextChanged, which recalculates
    ''' the converted totals. The Items.Count guard skips the call while the currency combo has no
    ''' entries.
    ''' </summary>
    Private Sub traertarifasTipoCambio()

        Dim objCliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia

            Dim n_tarifas As New DataSet

            If txtmondeda.Items.Count <> 0 Then
                Dim moneda_ws_e As String = txtmondeda.SelectedValue
                n_tarifas = wsFentabex.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, moneda_ws_e.ToString)
                txttipocambio.Text = n_tarifas.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema comunicación : commProblem")
            Me.Hide()
            objCliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Fetches today's rate for the selected currency and shows what the pending balance is worth
    ''' at that rate. Example: a pending amount of 10000.00 at a rate of 500 gives 20.00 in
    ''' LblNEWMonto. Unlike traertarifasTipoCambio there is no guard on the combo's item count, and
    ''' TipoCambioActual takes the rate text as returned.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()

        Dim objCliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia

            Dim n_tarifas As New DataSet

            Dim moneda_ws_e As String = txtmondeda.SelectedValue
            n_tarifas = wsFentabex.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, moneda_ws_e.ToString)
            TipoCambioActual = n_tarifas.Tables(0).Rows(0).Item("tarifa").ToString

            lblnewTC.Text = TipoCambioActual
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema comunicación : commProblem")
            Me.Hide()
            objCliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds the invoice's line items, fetched by customer, location and invoice number, to
    ''' DGVFACTURA. The first table of the result is the grid source. Headers and cells are
    ''' centered, and rows alternate between the two colors in VariablesLocales.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal Ubicacion As String, ByVal txtnunfac As Integer)

        'Cargando el Grid

        Dim objCliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia

            Dim dsProductos As New DataSet

            dsProductos = wsFentabex.SelectProductosFacturaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)

            '########## Llenando la lista 
            DGVFACTURA.DataSource = dsProductos.Tables(0)
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            DGVFACTURA.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema comunicación : commProblem")
            Me.Hide()
            objCliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Condition code "02" is the only one that unlocks the credit-term combo. Any other condition
    ''' locks it, sets its value to "0" and rebinds it from the cached term table.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted

        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If

    End Sub

    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown


        Select Case e.KeyCode

            Case Keys.Escape

            Case Keys.F1


        End Select

    End Sub

    ''' <summary>
    ''' Runs only when the user commits a new currency, not when code sets SelectedValue. Loading an
    ''' invoice therefore does not re-fetch the rate here.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted

        traertarifasTipoCambio()

    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged

        CargarTotalesOtrasMonedas()

    End Sub

    ''' <summary>
    ''' Shows the invoice totals converted at the rate in txttipocambio. The exact text "1.00" hides
    ''' the group, while any other spelling of one, such as "1", still shows it. When the local and
    ''' global currencies differ, the totals are multiplied by the rate: a subtotal of 10 at 500
    ''' becomes 5,000.00. When they are the same, the totals are divided instead: 5000 at 500 gives
    ''' 10.00.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()

        If txttipocambio.Text <> "1.00" Then

            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then
                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal
                Label9.Text = VariablesLocales.MonedaGlobal
                Label21.Text = VariablesLocales.MonedaGlobal
                Label24.Text = VariablesLocales.MonedaGlobal
                Label46.Text = VariablesLocales.MonedaGlobal
                Label43.Text = VariablesLocales.MonedaGlobal
                Label44.Text = VariablesLocales.MonedaGlobal

                ' CDec throws on an empty string, so any blank total label is set to "0" before it
                ' is converted.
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

                Dim monedaext As String

                ' If the invoice is in the global currency, the foreign-currency captions show the
                ' local code instead, so they name the currency the totals are converted into.
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    monedaext = VariablesLocales.MonedaLocal
                Else
                    monedaext = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = monedaext
                lblmonedaExtrangera1.Text = monedaext
                lblmonedaExtrangera5.Text = monedaext
                lblmonedaExtrangera3.Text = monedaext
                lblmonedaExtrangera4.Text = monedaext

                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")

            Else

                ' Same blank-to-zero guard as above, needed before the division below.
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
    ''' Entry point for opening an invoice. The keys are saved first because traerDatosVerFactura
    ''' reads them from the vConsulta fields. The combos must be filled before that call so that its
    ''' SelectedValue assignments find matching items. The credit-term combo is locked afterwards
    ''' whatever condition was loaded, because setting SelectedValue from code does not raise
    ''' SelectionChangeCommitted.
    ''' </summary>
    Public Sub CargarEditar(ByVal facturaPV As Integer, ByVal Sucursal As String, ByVal Terminal As String, ByVal localizacion As String)

        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion

        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        'Carga los condigos de ventas
        Utils.CargarComboCondicionVenta(txtCondicionVenta)

        'Carga los medios de pagos
        Utils.CargarComboMediosPagos(txtmedioPago)

        'Carga las Monedas
        Utils.CargarMonedas(txtmondeda)

        'Cargar Plazos de credito
        Utils.CargarComboPlazoCredito(txtplazocredito)

        traerDatosVerFactura()

        CargarProductos(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, vConsultaFacturaPV)

        txtplazocredito.Enabled = False

        btnImprimir.Enabled = True
        btnenviaremail.Enabled = True

        'bloquear la información de los clientes
        gruDatoscliente.Enabled = False

    End Sub

    ''' <summary>
    ''' Fills the form from a three-table DataSet. Table 0 holds the invoice header and amounts.
    ''' Table 1 holds the customer email and may be empty. Table 2 holds the payment summary. Each
    ''' header and summary read uses row 0.
    ''' </summary>
    Private Sub traerDatosVerFactura()

        Dim objCliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia

            Dim vDatosVer As New DataSet

            Dim moneda_ws_e As String = txtmondeda.SelectedValue

            vDatosVer = wsFentabex.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = vDatosVer.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = vDatosVer.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = vDatosVer.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = vDatosVer.Tables(0).Rows(0).Item("N° Factura").ToString

            txtnombreCliente.Text = vDatosVer.Tables(0).Rows(0).Item("Clientes").ToString

            txtCondicionVenta.SelectedValue = vDatosVer.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = vDatosVer.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = vDatosVer.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = vDatosVer.Tables(0).Rows(0).Item("Monedas").ToString

            vcedulaCliente = vDatosVer.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = vDatosVer.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString

            txtobservaciones.Text = vDatosVer.Tables(0).Rows(0).Item("Observaciones").ToString

            ' Writing the rate raises txttipocambio_TextChanged, which converts whatever totals
            ' the labels hold at this moment.
            txttipocambio.Text = vDatosVer.Tables(0).Rows(0).Item("Tipo de Cambio").ToString


            lblmontoFac.Text = CDec(vDatosVer.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(vDatosVer.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")

            lblmontoPa.Text = CDec(vDatosVer.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(vDatosVer.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(vDatosVer.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(vDatosVer.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(vDatosVer.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(vDatosVer.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")

            ' Holds the pending amount as a Decimal, parsed back from the N2-formatted label text.
            montoPendienteNuevo = CDec(lblmontoPE.Text)

            ' Table 1 may have no rows; vCorreoCliente is only set when a contact email is
            ' present.
            If vDatosVer.Tables(1).Rows.Count <> 0 Then
                vCorreoCliente = vDatosVer.Tables(1).Rows(0).Item("correo").ToString
            End If

            lblfechacreacion.Text = vDatosVer.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = vDatosVer.Tables(0).Rows(0).Item("Fecha Pago").ToString

            ' A negative days-overdue value means the due date has not passed yet, so the label
            ' shows "Sin Atraso" instead of the number.
            If CInt(vDatosVer.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = vDatosVer.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' A fully paid invoice disables btnEmitir and always shows "Sin Atraso", replacing any
            ' overdue count set just above.
            If CDec(vDatosVer.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            'CambiosBalance

            traertarifastotales(vConsultaLocalizacion)

            ' Must run before the PagoguardadoP check at the end, which counts the rows of the
            ' payment-history grid.
            CargarHistoricoPagos()

            ' Runs after lblmontoPE is filled, because the converted pending amount is computed
            ' from that label.
            traertarifasTipoCambioActual()

            'TIPO DE CAMBIO SI HAY EXTRANGERAS
            If vDatosVer.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = vDatosVer.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

            ' A consecutive of "0" marks an invoice with no tax key yet. A non-zero value shows
            ' the key and locks both submission buttons. With "0", the buttons are enabled unless
            ' the user's regime is "SimplificadoSinHacienda".
            Dim NumeroConsecutivoHacienda = vDatosVer.Tables(0).Rows(0).Item("Consecutivo Hacienda").ToString

            If NumeroConsecutivoHacienda <> "0" Then
                lblHacienda.Text = "Clave Tributación:" & Environment.NewLine & NumeroConsecutivoHacienda
                lblHacienda.Visible = True
                btnTicketHacienda.Enabled = False
                btEnviarHacienda.Enabled = False
            Else
                If VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                    btnTicketHacienda.Enabled = True
                    btEnviarHacienda.Enabled = True
                Else
                    btnTicketHacienda.Enabled = False
                    btEnviarHacienda.Enabled = False
                End If
            End If

            ' PagoguardadoP is true only when the payment-history grid has at least one row.
            If DGVHistorypagos.Rows.Count > 0 Then
                PagoguardadoP = True
            Else
                PagoguardadoP = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0101 : Problema comunicación : commProblem")
            Me.Hide()
            objCliente.Abort()
        End Try
    End Sub


End Class
