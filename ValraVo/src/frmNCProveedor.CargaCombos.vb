' Fills this supplier credit note form's lookup combos and product grid from the remote service,
' and keeps the totals in a second currency up to date. The payment method, currency and credit
' term lists are cached in the shared VariablesLocales object, so only the first load in a session
' calls the service and later loads bind the cached table. Choosing a currency fetches its rate
' into txttipocambio, and that text change triggers CargarTotalesOtrasMonedas, which recomputes
' the converted totals. Each service call handles timeout, fault and communication failures by
' showing a message, hiding the form and aborting the client.
Imports FontAwesome.Sharp
Imports ValraVo.DATOS10
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports ValraVo.DATOS18
Imports ValraVo.DATOS14

Partial Public Class frmNCProveedor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds the credit note reason combo to the first table the service returns: the combo shows
    ''' "codigo_referencia", and SelectedValue yields "id_codigo_referencia". This list is fetched
    ''' on every call because it is not cached.
    ''' </summary>
    Public Sub CargarMotivosNC()
        Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet
            ds = proxy.SelectMotivosNC()

            CBMotivosNC.DataSource = ds.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"
        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the channel down at once instead of closing it gracefully, which is the
            ' usual way to discard a WCF client after a timeout or communication failure.
            proxy2.Abort()
        Catch EX As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch EX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

    Public Sub CargarMediosPagos()
        ' An empty Tables collection means nothing is cached yet, so only this branch calls the
        ' service. Once a result is stored, every form that calls this method reuses it.
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim ds As New DataSet
                ds = proxy.SelectMediosPagos()
                ' The cache is filled only after the call returns, so a failed call leaves it
                ' empty and the next load tries the service again.
                VariablesLocales.MediosPagos = ds

                txtmedioPago.DataSource = ds.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch EX As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxy2.Abort()
            Catch EX As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxy2.Abort()
            Catch EX As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                proxy2.Abort()
            End Try
        Else
            ' Binds to the cached table with the same display and value columns as the fetch
            ' branch, so both paths give the combo identical behaviour.
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If
    End Sub

    Public Sub CargarMonedas()
        ' Uses the same cache-or-fetch pattern as the payment methods. This binding feeds
        ' traertarifasTipoCambio and CargarTotalesOtrasMonedas, which read SelectedValue as the
        ' currency id.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim ds As New DataSet
                ds = proxy.SelectMonedas()
                VariablesLocales.Monedas = ds

                txtmondeda.DataSource = ds.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch EX As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxy2.Abort()
            Catch EX As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxy2.Abort()
            Catch EX As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                proxy2.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub CargarPlazocredito()
        ' Checks Rows.Count because the cached credit terms are a DataTable, not a DataSet. This
        ' method has no exception handlers, so any service error goes straight to the caller.
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()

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
    ''' Deletes the temporary credit note record on the service for the current document number and
    ''' credit note number, along with the user's session context.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' An empty document number means no record was assigned, so only a message is shown
            ' and no service call is made.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema Factura NO asignada Correctamente")
            Else
                ' CInt raises an exception if either number box holds non-numeric text. That
                ' exception is not one of the three handled types, so it goes to the caller.
                proxy.EliminarNCPROVEEDORESTemporal(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text), VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch EX As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the rate for the currently selected currency and writes it into txttipocambio. Through
    ''' the TextChanged handler, this immediately recomputes the converted totals.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet
            ' Skips the lookup when the currency combo has no items, so SelectedValue is never
            ' read from an unloaded list.
            If txtmondeda.Items.Count <> 0 Then
                Dim id1 As String = CStr(txtmondeda.SelectedValue)
                ds = proxy.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, id1.ToString)

                ' Only the first row's "tarifa" value is used. It is stored as text, so the totals
                ' code parses it again with CDec.
                txttipocambio.Text = ds.Tables(0).Rows(0).Item("tarifa").ToString()

            End If

        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch EX As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch EX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the selected currency's current rate and stores it in TipoCambioActual. It then
    ''' shows that rate and the amount in lblmontoPE converted by it.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet

            Dim id1 As String = CStr(txtmondeda.SelectedValue)
            ds = proxy.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, id1.ToString)
            ' CDec parses with the current culture, so the rate text must use the culture's
            ' decimal separator.
            TipoCambioActual = CDec(ds.Tables(0).Rows(0).Item("tarifa").ToString())

            lblnewTC.Text = CStr(TipoCambioActual)
            ' Divides the amount by the rate and formats it to two decimals. For example, 500 with
            ' a rate of 2.5 gives "200.00".
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")
        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch EX As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch EX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared DGVFACTURA grid with the purchase invoice products for the given client,
    ''' location and invoice number. It then centers the cells and applies the configured row
    ''' colours.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet

            ds = proxy.SelectProductosFacturCompraGrid(id_cliente_ws, Ubicacion, txtnunfac)

            ' Binding replaces whatever CargarProductosNC loaded into the same grid, so the last
            ' method called decides what the grid shows.
            DGVFACTURA.DataSource = ds.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch EX As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch EX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the same grid with the credit note's products. Unlike CargarProductos, it always uses
    ''' the session's location rather than a parameter.
    ''' </summary>
    Public Sub CargarProductosNC(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim proxy2 As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet
            ds = proxy.SelectProductosNCProveedoresUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = ds.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Regular rows get a fixed lavender colour here, while alternating rows still use the
            ' configured colorDGSEG. This lets the credit note view look different from the
            ' invoice view.
            DGVFACTURA.RowsDefaultCellStyle.BackColor = System.Drawing.Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxy2.Abort()
        Catch EX As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy2.Abort()
        Catch EX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy2.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Sale condition "02" enables the credit term combo. Any other value disables it and rebinds
    ''' the term list through CargarPlazocredito.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            'Credito
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            ' The term list is (re)bound only on this branch, from cache when it already has rows.
            CargarPlazocredito()
        End If
    End Sub

    ''' <summary>
    ''' F1 and F10 run the search and price change actions only while their buttons are enabled, so
    ''' the shortcuts follow the same rules as the buttons. Escape and F2 are caught but do nothing.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            If btn_buscar.Enabled Then
                btn_buscar_Click(sender, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            If btn_cambioprecio.Enabled Then
                btn_cambioprecio_Click(sender, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.F2 Then
        End If
    End Sub

    ''' <summary>
    ''' Only a user-committed selection refreshes the rate. Setting SelectedValue in code does not
    ''' raise this event.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' Any change to the rate text, whether typed or written by traertarifasTipoCambio, recomputes
    ''' the converted totals.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Shows the five totals converted by the rate in txttipocambio, or hides the converted-totals
    ''' group when the rate is exactly "1.00".
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        ' This is a plain text comparison, so a rate typed as "1" or "1.0" still shows the group
        ' and converts the totals by one.
        If txttipocambio.Text <> "1.00" Then

            'Nombre de Moneda local != Nombre ya existente en Nombre_moneda_global
            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then
                ' When the local and global currency names differ, the base total labels are
                ' captioned with the global currency name and the totals are multiplied by the
                ' rate.
                Label26.Text = VariablesLocales.MonedaGlobal
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal


                Label9.Text = VariablesLocales.MonedaGlobal
                Label21.Text = VariablesLocales.MonedaGlobal
                Label24.Text = VariablesLocales.MonedaGlobal


                ' Empty totals are replaced with "0" before parsing, because CDec throws on an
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

                ' If the selected currency is the global one, the converted column is captioned
                ' with the local currency name instead, so the two columns never show the same
                ' name.
                Dim monedaActual As String = ""
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    monedaActual = VariablesLocales.MonedaLocal
                Else
                    monedaActual = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = monedaActual
                lblmonedaExtrangera1.Text = monedaActual
                lblmonedaExtrangera5.Text = monedaActual
                lblmonedaExtrangera3.Text = monedaActual
                lblmonedaExtrangera4.Text = monedaActual

                ' Multiplies each total by the rate and formats it to two decimals. For example, a
                ' subtotal of 100 at a rate of 2.50 shows "250.00".
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                'Nombre de Moneda local = Nombre ya existente en Nombre_moneda_global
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

                ' On this branch each total is divided by the rate instead. For example, 100 at
                ' 2.50 shows "40.00".
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")

                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")

                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")

                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")

                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If

        Else
            ' A rate of "1.00" means there is nothing to convert, so only the group is hidden and
            ' the converted labels keep their previous text.
            gbtotalesmonedext.Visible = False
        End If
    End Sub

End Class
