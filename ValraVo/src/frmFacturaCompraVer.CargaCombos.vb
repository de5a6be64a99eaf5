' Loads a purchase-invoice view form from a web service. It fills the lookup combos for sale
' condition, payment method, currency and credit term, the invoice's product grid, its totals and
' its exchange rates. Sale-condition, payment-method and currency lists are cached in
' VariablesLocales after the first successful fetch, and later calls only rebind the cached table.
' Each service call except the credit-term fetch handles errors the same way: a timeout, fault or
' communication error shows a support message, hides the form and aborts the client. Choosing a
' currency fetches its rate into txttipocambio, and that text change then recomputes the
' other-currency totals.
Partial Public Class frmFacturaCompraVer
    Inherits System.Windows.Forms.Form

    ''VALIDACIONES DE DATOS DE LA FACTURA
    ''' <summary>
    ''' Each failing check overwrites RspuestaValidacion, so only the last failing check's message
    ''' is kept. The product check runs last, so it takes precedence over all others. Every combo
    ''' needs a selected item, or SelectedValue.ToString throws.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""
        ' The comparison is evaluated inside Trim, so Trim receives the Boolean result as text and
        ' If converts it back; the outcome matches testing the comparison directly.
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' The credit checks run only when the sale condition value is "02", the same value that
        ' enables the credit-term combo in txtCondicionVenta_SelectionChangeCommitted.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            ' The credit-term combo is bound with Codigo as its value, so this compares against a
            ' Codigo of "0".
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            ' Or evaluates both sides, so either an empty client name or an empty vcedulaTipo
            ' fails this check.
            If Trim(Me.txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        ' Only the exact texts "" and "0" in the total label count as no product having been
        ' added.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

    End Sub
    Private Sub traertarifastotales(Ubicacion As String)
        ' The client is obtained before the Try so every catch block can abort it.
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            ' The query is keyed by the client id, the location and the document number in
            ' txtDocu. All five totals come from the first row of the first table; an empty result
            ' raises an exception that none of the catches handle.
            ds = wst.SelectfacturaCompratotales(id_cliente_ws, Ubicacion, txtDocu.Text)
            lblsubtotal1.Text = ds.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = ds.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = ds.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = ds.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            lbltotaltotal.Text = ds.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            ' Runs after the five base totals are written, so the other-currency totals are
            ' recomputed from the same fetch.
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            ' Hiding the form and aborting the client end the operation; Abort is used because a
            ' channel that has timed out or faulted cannot be closed normally.
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try

    End Sub
    Public Sub CargarCondicionVenta()
        ' An empty cached DataSet means no earlier call completed a fetch, so the service is
        ' queried; otherwise the cached table is rebound without a network call.
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim wst = FentabexToolsServiceClientInstance.Instancia
                Dim ds As DataSet = New DataSet
                ds = wst.SelectCondicionVentas()
                ' The cache is assigned only after the service returns, so a failed fetch leaves
                ' it empty and the next call tries again.
                VariablesLocales.CondicionVentas = ds
                txtCondicionVenta.DataSource = ds.Tables(0)
                Me.txtCondicionVenta.DisplayMember = "condicion_venta"
                Me.txtCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        Else
            ' Rebinding needs the same DisplayMember and ValueMember as the fetch path so that
            ' SelectedValue still yields id_condicion_venta.
            txtCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            Me.txtCondicionVenta.DisplayMember = "condicion_venta"
            Me.txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub
    Public Sub CargarMediosPagos()
        ' Same caching scheme as CargarCondicionVenta; the payment-method ids bound here are what
        ' ValidarCampos compares with "-".
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim wst = FentabexToolsServiceClientInstance.Instancia
                Dim ds As DataSet = New DataSet
                ds = wst.SelectMediosPagos()
                VariablesLocales.MediosPagos = ds
                txtmedioPago.DataSource = ds.Tables(0)
                Me.txtmedioPago.DisplayMember = "medio_pago"
                Me.txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        Else
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            Me.txtmedioPago.DisplayMember = "medio_pago"
            Me.txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub
    Public Sub CargarMonedas()
        ' Same caching scheme; the currency id bound as ValueMember is what traertarifasTipoCambio
        ' sends to the rate lookup.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim wst = FentabexToolsServiceClientInstance.Instancia
                Dim ds As DataSet = New DataSet
                ds = wst.SelectMonedas()
                VariablesLocales.Monedas = ds
                txtmondeda.DataSource = ds.Tables(0)
                Me.txtmondeda.DisplayMember = "nombre_moneda"
                Me.txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
                wcfClient.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
                Me.Hide()
                wcfClient.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            Me.txtmondeda.DisplayMember = "nombre_moneda"
            Me.txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub
    Private Sub CargarPlazocredito()

        ' Unlike the other loaders, this one caches a DataTable and has no Try, so a service error
        ' propagates to the caller, the sale-condition handler.
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            Dim wst = FentabexToolsServiceClientInstance.Instancia
            VariablesLocales.PlazocreditoAux = wst.SelectPlazoCredito()
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            Me.txtplazocredito.ValueMember = "Codigo"
            Me.txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            Me.txtplazocredito.ValueMember = "Codigo"
            Me.txtplazocredito.DisplayMember = "Descripcion"
        End If

    End Sub
    Public Sub EliminarFacturaSinTerminar()
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst = FentabexToolsServiceClientInstance.Instancia()
            ' Without a document number there is nothing to delete, so only a message is shown and
            ' the service is not called.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema Factura NO asignada Correctamente")
            Else
                ' The temporary invoice is identified by client id and document number, with the
                ' user's branch, terminal, location, user name and time zone passed along.
                wst.EliminarFacturaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    'Declaración de variables para tipo de cambio

    Private Sub traertarifasTipoCambio()

        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            ' With no currencies loaded the lookup is skipped and txttipocambio keeps its previous
            ' text.
            If txtmondeda.Items.Count <> 0 Then
                Dim vmonedaSelect As String = txtmondeda.SelectedValue
                ds = wst.SelecttarifasTipoCambio(id_cliente_ws, vmonedaSelect.ToString)
                ' Setting this text raises txttipocambio_TextChanged, which recomputes the
                ' other-currency totals, so no direct call is needed here.
                txttipocambio.Text = ds.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try

    End Sub

    Private Sub traertarifasTipoCambioActual()

        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet
            Dim vmonedaSelect As String = txtmondeda.SelectedValue
            ds = wst.SelecttarifasTipoCambio(id_cliente_ws, vmonedaSelect.ToString)
            ' CDec parses the rate text using the current culture's number format.
            TipoCambioActual = CDec(ds.Tables(0).Rows(0).Item("tarifa").ToString)
            lblnewTC.Text = TipoCambioActual

            ' Converts the amount in lblmontoPE at the current rate, for example 1000 / 500 = 2.00
            ' with N2 formatting. A rate of zero throws DivideByZeroException, which none of the
            ' catches handle.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' The id_cliente_ws parameter shadows the id_cliente_ws used by the other methods, so the
    ''' caller's value is the one sent to the service.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst = FentabexToolsServiceClientInstance.Instancia()
            Dim ds As DataSet = New DataSet
            ds = wst.SelectProductosFacturCompraGrid(id_cliente_ws, Ubicacion, txtnunfac)
            ' The grid binds directly to the returned table, so its columns follow whatever the
            ' service returns.
            DGVFACTURA.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex " + "+506 5550 0100" + " : " + "Problema comunicación : " + "commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try
    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' "02" is the sale-condition value for which ValidarCampos requires a credit term and a
        ' registered client, so only then can the term be chosen.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            ' For any other condition the term list is reloaded and the combo stays disabled.
            CargarPlazocredito()
        End If
    End Sub

    Private Sub frmFacturaCompraVer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape and F1 are matched, but neither case has statements, so this handler performs no
        ' action.
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.F1
        End Select
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        ' Only a user-committed selection triggers the rate lookup; setting the selection in code
        ' does not raise this event.
        traertarifasTipoCambio()
    End Sub
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        ' Fires for both typed and programmatic changes, including the rate written by
        ' traertarifasTipoCambio.
        Call CargarTotalesOtrasMonedas()
    End Sub
End Class
