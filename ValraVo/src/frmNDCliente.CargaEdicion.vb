' Loads an existing sales invoice, or the credit note it came from, into this debit-note screen,
' and keeps its totals shown in a second currency. CargarEditar is the entry point. It stores the
' identifiers it receives in form-level fields, fills the combos, reads the document through
' traerDatosVerFactura, and then branches on the screen it was opened from. The totals labels feed
' CargarTotalesOtrasMonedas, which runs whenever txttipocambio changes and again after the
' credit-note totals load. Every web-service call uses the client from Instancia and shares one
' handler pattern for timeout, fault and communication errors: it shows a message, hides the form
' and aborts the client.
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports ValraVo.WSwolkPV


Partial Public Class frmNDCliente
    Inherits Form

    ''' <summary>
    ''' Reset to False at the start of traerDatosVerFactura and set to True only in its three catch
    ''' blocks; CargarEditar checks it right after that call to stop loading a document whose header
    ''' could not be read.
    ''' </summary>
    Private vErrorCargaFactura As Boolean

    ''' <summary>
    ''' Asks the service to delete the temporary debit-note rows for the document in txtDocu and the
    ''' note number in txt_n_nc, passing the user's branch, terminal, location, name and time zone.
    ''' When txt_n_nc is empty it only shows a message and calls nothing. Non-numeric text in either
    ''' box makes CInt throw an InvalidCastException, which none of the three handlers catch.
    ''' </summary>
    Public Sub EliminarNCSinTerminar()
        ' Declared outside the Try so each catch block can still reach it and call Abort.
        Dim clientews As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            If txt_n_nc.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else

                Clie.EliminarNDCLIENTESTemporal(id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text), UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, Usuario, ZonaHoraria)

            End If
        Catch ex As TimeoutException
            ' Abort closes the WCF channel at once instead of waiting for a graceful close, which
            ' is what a timed-out or faulted channel needs; hiding the form keeps the user from
            ' working on a half-loaded document.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the rate for the currency selected in txtmondeda and writes it to txttipocambio.
    ''' That write fires txttipocambio_TextChanged, which recomputes the second-currency totals.
    ''' With an empty currency combo nothing is requested. The result must have at least one row,
    ''' because Rows(0) is read without a count check.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim clientews As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            If txtmondeda.Items.Count = 0 Then 'VALIDA SI ES Q HAY ALGO EN MONEDA
            Else
                Dim var_monedaSel As String = txtmondeda.SelectedValue()
                dt = Clie.SelecttarifasTipoCambio(id_cliente_ws, var_monedaSel.ToString())

                txttipocambio.Text = dt.Tables(0).Rows(0)("tarifa").ToString
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike traertarifasTipoCambio, there is no empty-combo check here. It keeps the fetched rate
    ''' in TipoCambioActual, shows it in lblnewTC and converts the pending balance lblmontoPE into
    ''' that currency.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim clientews As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet

            Dim var_monedaSel As String = txtmondeda.SelectedValue()
            dt = Clie.SelecttarifasTipoCambio(id_cliente_ws, var_monedaSel.ToString())
            TipoCambioActual = dt.Tables(0).Rows(0)("tarifa").ToString
            lblnewTC.Text = TipoCambioActual
            ' Pending balance divided by the current rate, formatted with two decimals; for
            ' example, 55,000.00 pending at a rate of 550 gives 100.00.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / (TipoCambioActual)).ToString("N2")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the first table returned for the given location and document number to DGVFACTURA. The
    ''' id_cliente_ws parameter shadows the form-level field of the same name. CargarEditar passes
    ''' the credit-note number as txtnunfac.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim clientews As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Dt = New DataSet
            Dt = Clie.SelectProductosNCCLIENTESUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)
            DGVFACTURA.DataSource = Dt.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' The credit-term combo is editable only while the condition value is "02". Any other value
    ''' disables it and reloads it through CargarPlazocredito.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True

        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If
    End Sub
    ''' <summary>
    ''' F1 and F10 forward to the search and price-change button handlers, passing the KeyEventArgs
    ''' as their EventArgs. Escape unlocks product code, quantity and add, and locks remove. A
    ''' form-level KeyDown only sees keys typed into child controls when KeyPreview is enabled.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F10
                btn_cambioprecio_Click(sender, e)
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Only a user's selection fires SelectionChangeCommitted, so setting SelectedValue in code
    ''' does not refetch the rate.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub
    ''' <summary>
    ''' Any write to txttipocambio, from the user, from traertarifasTipoCambio or from
    ''' traerDatosVerFactura, recomputes the second-currency totals.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Fills the gbtotalesmonedext group from the five local totals labels and the rate in
    ''' txttipocambio. The comparison with "1.00" is on text, so only that exact string hides the
    ''' group; "1" or "1.0000" still goes on to convert. When the local and global currencies
    ''' differ, the totals are multiplied by the rate. Otherwise they are divided by it.
    ''' </summary>
    Public Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then
                'totales en la otra moneda primero convierte a la moneda extangera SI ESTA EN monedalocal
                'DE ACUERDO A LA CONFIGURACION

                Label26.Text = VariablesLocales.MonedaGlobal
                ' The captions beside the base totals take the global currency code in this
                ' branch.
                Label35.Text = VariablesLocales.MonedaGlobal
                Label36.Text = VariablesLocales.MonedaGlobal
                Label37.Text = VariablesLocales.MonedaGlobal
                Label38.Text = VariablesLocales.MonedaGlobal

                ' An empty label would make CDec throw, so each blank total is set to "0" before
                ' the arithmetic.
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

                ' The currency shown for the converted totals is the local one when the user
                ' picked the global currency, and the picked one otherwise.
                Dim monedadif As String
                'verificar si el simbolo no es la moneda global 
                'mas bien veriane si la selecionada no es igual a la moneda global
                If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                    monedadif = VariablesLocales.MonedaLocal
                Else
                    monedadif = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = monedadif
                lblmonedaExtrangera1.Text = monedadif
                lblmonedaExtrangera5.Text = monedadif
                lblmonedaExtrangera3.Text = monedadif
                lblmonedaExtrangera4.Text = monedadif
                ' Multiplication branch: a total of 100.00 at a rate of 540.50 shows 54,050.00.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
                ' Leaves here so the division block below does not overwrite the values just
                ' computed.
                Exit Sub
            End If


            'Totales en la moneda local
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
            ' Division branch: a total of 113,000.00 at a rate of 565 shows 200.00. A rate of 0
            ' makes these divisions throw DivideByZeroException, which is not caught here.
            lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
            lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
            lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
            lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
            lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")
        Else
            gbtotalesmonedext.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Entry point for this screen. pantallaorigencarga chooses the path: "NotaCredito" loads the
    ''' credit note's lines and totals, and any other value treats the source as a sales invoice.
    ''' ncPV is used only on the credit-note path.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, pClave As String, vSucursal As String, vTerminal As String, localizacion As String, pantallaorigencarga As String, ncPV As Integer)

        ' These fields are read later by traerDatosVerFactura and traertarifastotalesNC, so they
        ' must be set before either one runs.
        pantallaOrigen = pantallaorigencarga

        vConsultaFacturaPV = facturaPV
        vConsultaNCPV = ncPV 'NUMERO DE LA NOTA DE CREDITO 
        vConsultaSucursal = vSucursal
        vConsultaTerminal = vTerminal
        vConsultaLocalizacion = localizacion
        vClaveReferencia = pClave

        ' Provisional values; traerDatosVerFactura overwrites all three with what the server
        ' returns.
        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        ' The combos are filled before traerDatosVerFactura because a bound ComboBox's
        ' SelectedValue only selects a value that already exists among its items.
        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargarComboPlazoCredito(txtplazocredito)
        traerDatosVerFactura()
        ' The catch in traerDatosVerFactura has already shown the message and hidden the form, so
        ' the rest of the setup is skipped.
        If vErrorCargaFactura Then
            Exit Sub
        End If
        CargarHistoricoPagos()
        CargarMotivosNC()
        Utils.CargarCuentasFormasPago(txtFormaPago)
        ' Credit-note path: the grid and totals come from the note number, and
        ' traertarifastotalesNC needs the txtDocu filled in by traerDatosVerFactura, so it must
        ' come after that call.
        If pantallaOrigen = "NotaCredito" Then
            CargarProductos(id_cliente_ws, vConsultaLocalizacion, vConsultaNCPV) 'CARGAR LOS PRODUCTOS DE ACUERDO NOTA DE CREDITO
            CBMotivosNC.SelectedValue = "01" 'PROVIENE DE UNA NOTA DE CREDITO ESE 01
            CBMotivosNC.Refresh()
            traertarifastotalesNC()
        Else
            CBMotivosNC.SelectedValue = "03" 'proviene de una factura de venta
            CBMotivosNC.Refresh()
            Me.Text = "Factura Venta - " & Me.Text
        End If

        ' The reason is fixed by the path above and cannot be changed by the user.
        CBMotivosNC.Enabled = False
        ' The reference label is shown only when the key is anything other than the text "0".
        If vClaveReferencia <> "0" Then
            lblclavereferencia.Visible = True
            lblclavereferencia.Text = "Clave Ref Factura:" & vClaveReferencia
        End If

        'preaparar pantalla
        txtplazocredito.Enabled = False

        btnEmitir.Enabled = True
        btnImprimir.Enabled = False
        btnenviaremail.Enabled = False
        btEnviarHacienda.Enabled = False
        gruDatoscliente.Enabled = False
        grbdatoslinea.Enabled = False

        ' Depends on the item order that Utils.CargarCuentasFormasPago gives the combo.
        txtFormaPago.SelectedIndex = 1 'se le asigna el efectivo
        'preaparar pantalla
        'CALCULAR LOS TOTAES DE LA NC PARA LA ND

        PrepararPantallaNotaDebito() 'PREPARA PANTALLA PARA NOTA DE DEBITO
    End Sub

    ''' <summary>
    ''' Reads the credit note's subtotal, discount, discounted subtotal, tax and final total from
    ''' the first row and formats each with two decimals. The call uses the location, the note
    ''' number and the document number held in txtDocu.
    ''' </summary>
    Private Sub traertarifastotalesNC()
        Dim clientews As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            dt = Clie.SelectNCTotales(id_cliente_ws, vConsultaLocalizacion, vConsultaNCPV, CInt(txtDocu.Text))

            lblsubtotal1.Text = CDec(dt.Tables(0).Rows(0)("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(dt.Tables(0).Rows(0)("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(dt.Tables(0).Rows(0)("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(dt.Tables(0).Rows(0)("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(dt.Tables(0).Rows(0)("TOTALFINAL")).ToString("N2")

            ' Setting these labels does not fire txttipocambio.TextChanged, so the second-currency
            ' totals are recomputed explicitly.
            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the document through the service. Table 0 holds the header, table 1 the optional
    ''' customer email and table 2 the payment summary. The method fills the header text boxes and
    ''' combos, the form-level identity and email fields, the balance labels, and the state of the
    ''' exchange-rate group.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim clientews As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Clie As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            vErrorCargaFactura = False
            Dim var_monedaSel As String = txtmondeda.SelectedValue
            dt = Clie.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = dt.Tables(0).Rows(0)("N° Terminal").ToString
            txtubicacion.Text = dt.Tables(0).Rows(0)("Localización").ToString
            txtsucursal.Text = dt.Tables(0).Rows(0)("Sucursal").ToString
            txtDocu.Text = dt.Tables(0).Rows(0)("N° Factura").ToString
            txtnombreCliente.Text = dt.Tables(0).Rows(0)("Clientes").ToString
            ' Each combo stays unselected if the server value is not among its items.
            txtCondicionVenta.SelectedValue = dt.Tables(0).Rows(0)("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = dt.Tables(0).Rows(0)("plazo_credito").ToString
            txtmedioPago.SelectedValue = dt.Tables(0).Rows(0)("id_medio_pago").ToString
            ' Setting the currency in code does not fire SelectionChangeCommitted, so the
            ' invoice's own rate below is kept rather than refetched.
            txtmondeda.SelectedValue = dt.Tables(0).Rows(0)("Monedas").ToString
            vcedulaCliente = dt.Tables(0).Rows(0)("N° Identificación").ToString
            vcedulaTipo = dt.Tables(0).Rows(0)("id_tipo_identificacion").ToString
            txtobservaciones.Text = dt.Tables(0).Rows(0)("Observaciones").ToString


            ' This write fires TextChanged, so CargarTotalesOtrasMonedas runs here using whatever
            ' the totals labels hold at this moment.
            txttipocambio.Text = dt.Tables(0).Rows(0)("Tipo de Cambio").ToString

            lblmontoFac.Text = CDec(dt.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(dt.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2")

            ' Table 2 must have a row; counts such as cantNCs are shown with two decimals like the
            ' amounts.
            lblmontoPa.Text = CDec(dt.Tables(2).Rows(0)("totalabono")).ToString("N2") 'pagos solo en efectivo 
            lblbalance.Text = CDec(dt.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(dt.Tables(2).Rows(0)("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(dt.Tables(2).Rows(0)("conNC")).ToString("N2")
            lblcantNC.Text = CDec(dt.Tables(2).Rows(0)("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(dt.Tables(2).Rows(0)("cantNDs")).ToString("N2")

            lblfechacreacion.Text = dt.Tables(0).Rows(0)("Fechas Creación").ToString
            lblfechaPago.Text = dt.Tables(0).Rows(0)("Fecha Pago").ToString

            ' With no contact row, vCorreoCliente keeps whatever value it already held.
            If dt.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = dt.Tables(1).Rows(0)("correo").ToString
            End If

            ' Negative day counts read as not overdue: -3 shows "Sin Atraso", while 5 shows "5". A
            ' blank or non-numeric value makes CInt throw.
            If CInt(dt.Tables(0).Rows(0)("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = dt.Tables(0).Rows(0)("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The N2 text is converted back to a number for this comparison, so "0.00" counts as
            ' zero. A fully paid document disables Emitir and is never shown as overdue.
            If CDec(dt.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            'VENTA DE CONTADO QUE NO FUE LIQUIDADA PENDIENTE
            'DESDE FACTURAR
            If dt.Tables(0).Rows(0)("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = dt.Tables(0).Rows(0)("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

        Catch ex As TimeoutException
            ' Flags the failure so CargarEditar stops before loading anything that depends on this
            ' document.
            vErrorCargaFactura = True
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.FaultException
            vErrorCargaFactura = True
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientews.Abort()
        Catch ex As ServiceModel.CommunicationException
            vErrorCargaFactura = True
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientews.Abort()
        End Try
    End Sub
End Class
