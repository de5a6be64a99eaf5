' Code-behind for a form that shows an existing supplier debit note ("ND") and the invoice it
' refers to, read-only, with totals also shown in a second currency. CargarEditar is the entry
' point: it saves the document identifiers in form-level fields, fills the combos through the
' Cargar* loaders, sets the email and Hacienda send buttons from the two keys it receives, locks
' the editable fields and then checks reception status. Changing the currency runs a chain:
' txtmondeda fetches a rate into txttipocambio, whose TextChanged handler recomputes the
' other-currency totals. Every method that calls the web service shares one error pattern: on
' timeout, service fault or communication failure it shows a message, hides the form, aborts the
' client and returns.
Imports ValraVo.WSwolkPV
Imports System.ComponentModel
Imports AccesoLocalDB.localDBLibrary
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports FontAwesome.Sharp


Partial Public Class frmNDProveedoresVer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Gets the rate for the currency selected in txtmondeda and writes it to txttipocambio. That
    ''' assignment raises txttipocambio_TextChanged, so the other-currency totals are recomputed as
    ''' a side effect. While the combo has no items it does nothing, which avoids reading
    ''' SelectedValue before the currency list is loaded.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clientewolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsProductos As New DataSet
            Dim monedaActual As String
            If txtmondeda.Items.Count = 0 Then
            Else
                monedaActual = txtmondeda.SelectedValue
                dsProductos = clientewolk.SelecttarifasTipoCambio(id_cliente_ws, monedaActual.ToString)
                ' Only the "tarifa" column of the first row of the first table is used.
                txttipocambio.Text = dsProductos.Tables(0).Rows(0).Item("tarifa").ToString
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            'esta excepcion ocurre si el servidor no se encuentra levantado
            Me.Hide()
            clienteWS.Abort()
            Return
        End Try

    End Sub
    ''' <summary>
    ''' Fetches the current rate for the invoice's currency into TipoCambioActual and shows the
    ''' pending balance converted at that rate. It reads lblmontoPE and txtmondeda, so the caller
    ''' must fill both first, as traerDatosVerFactura does.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clientewolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dsProductos As New DataSet
            Dim monedaActual As String
            monedaActual = txtmondeda.SelectedValue
            dsProductos = clientewolk.SelecttarifasTipoCambio(id_cliente_ws, monedaActual.ToString)
            TipoCambioActual = dsProductos.Tables(0).Rows(0).Item("tarifa").ToString
            lblnewTC.Text = TipoCambioActual
            ' Divides the pending amount by the current rate. Example: a pending balance of
            ' 1,000.00 at a rate of 500 shows 2.00. CDec fails if lblmontoPE is not numeric text.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            'esta excepcion ocurre si el servidor no se encuentra levantado
            Me.Hide()
            clienteWS.Abort()
            Return
        End Try

    End Sub
    ''' <summary>
    ''' Binds the first table the service returns for this invoice and location to the DGVFACTURA
    ''' grid. The id_cliente_ws parameter has the same name as the form-level value used by the
    ''' other calls, so inside this method the value passed in is the one sent.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clientewolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dsProductos As New DataSet
            dsProductos = clientewolk.SelectProductosFacturaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)
            DGVFACTURA.DataSource = dsProductos.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            'esta excepcion ocurre si el servidor no se encuentra levantado
            Me.Hide()
            clienteWS.Abort()
            Return
        End Try


    End Sub
    ''' <summary>
    ''' Condition of sale "02" enables the credit-term combo. Any other condition disables it and
    ''' reloads the credit terms through CargarPlazocredito.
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
    ''' Keyboard shortcuts: F1 runs the search button handler and F10 runs the price-change handler.
    ''' Escape puts the product-entry controls back into add mode, with remove disabled, and moves
    ''' focus to the product code box.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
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

        End Select
    End Sub
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted

        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' Fires both when the user types and when code assigns the rate, including in CargarEditar,
    ''' traertarifasTipoCambio and traerDatosVerFactura. Each of those assignments therefore
    ''' recomputes the other-currency totals.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged

        CargarTotalesOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Fills the other-currency panel from the totals labels and the rate in txttipocambio. It
    ''' multiplies when the local and global currencies differ, and otherwise divides. A rate whose
    ''' text is exactly "1.00" hides the panel. The match is on the text, so "1" or "1,00" does not
    ''' hide it.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then ''Consulto que el valor sea diferente de 1,00, Si es 1,00 no lo muestra
            ' Different local and global currencies: amounts are multiplied by the rate. Example:
            ' a subtotal of 100 at a rate of 2.5 shows 250.00.
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                Label9.Text = MonedaGlobal
                Label21.Text = MonedaGlobal
                Label24.Text = MonedaGlobal
                Label46.Text = MonedaGlobal
                Label43.Text = MonedaGlobal
                Label44.Text = MonedaGlobal

                ' Empty totals are set to "0" before the conversions below, because CDec fails on
                ' an empty string.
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
                Dim MonedaA As String
                ' Picks the currency name for the other-currency labels. If the selected currency
                ' is the global one, the local currency is shown; otherwise the selected currency
                ' is shown.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    MonedaA = MonedaLocal
                Else
                    MonedaA = txtmondeda.SelectedValue.ToString
                End If


                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = MonedaA
                lblmonedaExtrangera1.Text = MonedaA
                lblmonedaExtrangera5.Text = MonedaA
                lblmonedaExtrangera3.Text = MonedaA
                lblmonedaExtrangera4.Text = MonedaA
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                ' Same local and global currency: amounts are divided by the rate instead.
                ' Example: a total of 50,000 at a rate of 500 shows 100.00. Empty labels are
                ' zeroed first for the same CDec reason as above.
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



                ' A rate of zero makes these divisions throw.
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
    ''' Loads an existing debit note for viewing. CargarMonedas runs first so that the currency
    ''' combo has items before the rate assignment below triggers CargarTotalesOtrasMonedas, which
    ''' reads txtmondeda.SelectedValue. A key of "0" means no key: pClave is the note's own key and
    ''' pClaveHaciendaFact is the key of the referenced invoice.
    ''' </summary>
    Public Sub CargarEditar(ByVal facturaPV As Integer, DocumNC As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String, motivoNCt As String, tipocambio As Decimal, observacinesNC As String, pClaveHaciendaFact As String)
        CargarMonedas()
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vClaveReferFactura = pClaveHaciendaFact
        vConsultaLocalizacion = localizacion
        vClaveReferencia = pClave
        vIdNotaCredito = DocumNC
        txtsucursal.Text = vConsultaSucursal
        txtDocu.Text = vConsultaFacturaPV
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion
        ' Formatted with N2, so a rate of 1 becomes "1.00" under a culture that uses a period as
        ' the decimal separator. That text hides the other-currency panel.
        txttipocambio.Text = tipocambio.ToString("N2")
        txt_n_nc.Text = DocumNC
        CargarCondicionVenta()
        CargarMediosPagos()
        CargarComboTiposMensaje()
        CargarComboCondicionesImpuesto()
        CargarComboPorcentajes()
        CargarPlazocredito()
        HistoricoPagosFactura()
        CargarMotivosNC()
        CargarComboCuentasFormasPago()
        ' CargarProductosNC receives the note id stored just above, not the invoice number.
        CargarProductosNC(id_cliente_ws, vIdNotaCredito)
        ' Button states follow the regime and the two keys. The regime "SimplificadoSinHacienda"
        ' allows email only. Otherwise, an invoice key of "0" disables both actions and shows a
        ' note. Both keys present allows email and shows both keys. Only the invoice key present
        ' enables sending to Hacienda and disables email.
        If UsuarioRegimen = "SimplificadoSinHacienda" Then
            btnenviaremail.Enabled = True
            txtcopiaCorreo.ReadOnly = False
            btEnviarHacienda.Enabled = False
        Else
            If vClaveReferencia <> "0" Then
                If vClaveReferFactura = "0" Then
                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = True
                    btEnviarHacienda.Enabled = False
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Nota: La Factura Principal no se envió a Ministerio de Hacienda"
                Else
                    btnenviaremail.Enabled = True
                    txtcopiaCorreo.ReadOnly = False
                    btEnviarHacienda.Enabled = False
                    lblHacienda.Visible = True
                    lblHacienda.Text = "Clave: " & vClaveReferencia
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" & vClaveReferFactura

                End If
            Else
                If vClaveReferFactura = "0" Then
                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = True
                    btEnviarHacienda.Enabled = False
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Nota: La Factura Principal no se envió a Ministerio de Hacienda"
                Else
                    btnenviaremail.Enabled = False
                    txtcopiaCorreo.ReadOnly = False
                    btEnviarHacienda.Enabled = True
                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" & vClaveReferFactura

                End If
            End If
        End If
        ' These lock the form for viewing, whichever branch ran above.
        txtplazocredito.Enabled = False
        btnEmitir.Enabled = False
        btnImprimir.Enabled = False
        gruDatoscliente.Enabled = False
        grbdatoslinea.Enabled = False
        ' The stored motive is selected before the combo is disabled; CargarMotivosNC must already
        ' have filled it.
        CBMotivosNC.SelectedValue = motivoNCt.ToString
        CBMotivosNC.Enabled = False
        ' Requires the payment-form combo, filled earlier in this method, to have at least two
        ' entries, or setting the index throws.
        txtFormaPago.SelectedIndex = 1
        txtFormaPago.Enabled = False
        txtobservacionNC.Text = observacinesNC
        txtobservacionNC.ReadOnly = True
        verificarRecepcionNDProveedor()
    End Sub

    ''' <summary>
    ''' Asks the service whether this "ND" document already has a reception record for the current
    ''' location. If the first row carries a Hacienda reception key other than "0", the XML
    ''' reception group is disabled. An empty result leaves it enabled.
    ''' </summary>
    Private Sub verificarRecepcionNDProveedor()
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clientewolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dsProductos As New DataSet

            dsProductos = clientewolk.VerificarRecepcionProveedor(id_cliente_ws, vIdNotaCredito, "ND", txtubicacion.Text, ZonaHoraria)
            If dsProductos.Tables(0).Rows.Count > 0 Then
                If dsProductos.Tables(0).Rows(0).Item("Clave Recepcion Hacienda").ToString <> "0" Then
                    gpboxRecepcionDocumentoXML.Enabled = False
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            'esta excepcion ocurre si el servidor no se encuentra levantado
            Me.Hide()
            clienteWS.Abort()
            Return
        End Try

    End Sub
    ''' <summary>
    ''' Fills the view from the invoice identified by the vConsulta* fields. Table 0 holds the
    ''' invoice header, table 1 the customer's email and table 2 the payment balances. Currency,
    ''' rate and pending amount are set before traertarifasTipoCambioActual runs, because that
    ''' method reads them.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim clienteWS As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim clientewolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dsProductos As New DataSet
            Dim monedaActual As String

            monedaActual = txtmondeda.SelectedValue
            dsProductos = clientewolk.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            ' Every field is read from the first row of table 0, so these reads fail if the
            ' service returns no rows.
            txtterminal.Text = dsProductos.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = dsProductos.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = dsProductos.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = dsProductos.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = dsProductos.Tables(0).Rows(0).Item("Clientes").ToString
            txtCondicionVenta.SelectedValue = dsProductos.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = dsProductos.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = dsProductos.Tables(0).Rows(0).Item("id_medio_pago").ToString
            ' Setting the currency here must happen before traertarifasTipoCambioActual below,
            ' which uses the selected value to ask for the current rate.
            txtmondeda.SelectedValue = dsProductos.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = dsProductos.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = dsProductos.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = dsProductos.Tables(0).Rows(0).Item("Observaciones").ToString
            txttipocambio.Text = dsProductos.Tables(0).Rows(0).Item("Tipo de Cambio").ToString
            lblmontoFac.Text = CDec(dsProductos.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            ' Table 2 supplies the pending, paid, balance, last-payment and credit/debit-note
            ' figures. lblmontoPE must be set before traertarifasTipoCambioActual, which divides
            ' it by the current rate.
            lblmontoPE.Text = CDec(dsProductos.Tables(2).Rows(0).Item("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(dsProductos.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(dsProductos.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")

            lblultimomoviento.Text = CDec(dsProductos.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(dsProductos.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(dsProductos.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(dsProductos.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")

            ' Assigns lblmontoPa again, this time from table 0's "Total abonado", after the value
            ' taken from table 2 above; this value is the one left on the label.
            lblmontoPa.Text = CDec(dsProductos.Tables(0).Rows(0).Item("Total abonado")).ToString("N2")
            lblfechacreacion.Text = dsProductos.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = dsProductos.Tables(0).Rows(0).Item("Fecha Pago").ToString
            ' Table 1 may be empty; the customer email is then left unchanged.
            If dsProductos.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = dsProductos.Tables(1).Rows(0).Item("correo").ToString
            End If

            ' Zero or more days overdue is shown as a number; a negative count is shown as "Sin
            ' Atraso".
            If CInt(dsProductos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                lbldias.Text = dsProductos.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The formatted pending total is compared with 0 through implicit conversion. A zero
            ' balance disables emitting and overrides the overdue text with "Sin Atraso".
            If CDec(dsProductos.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If
            traertarifastotalesNC()
            CargarHistoricoPagos()


            ''aqui annado el metodo de traer la fecha actual del tipo de cambio y el tipo de cambio'''

            traertarifasTipoCambioActual()

            ' The exchange-rate group is shown only for invoices not in "CRC", with the invoice's
            ' currency code as its label.
            If dsProductos.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True

                lblnewmone.Text = dsProductos.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False

            End If
            ' Type "G" marks an expense reception. It shows the stored tax condition, and
            ' condition "02" also enables the crediting percentage. The percentage is converted to
            ' an integer string so that it matches the combo's values. Any other type clears and
            ' disables both combos.
            If dsProductos.Tables(0).Rows(0).Item("Tipo Documento Recepcion").ToString = "G" Then
                checkEsGasto.Checked = True
                cmbCondicionImpuesto.Enabled = True
                cmbCondicionImpuesto.SelectedValue = dsProductos.Tables(0).Rows(0).Item("Recepcion Gasto Condicion Impuesto").ToString
                If dsProductos.Tables(0).Rows(0).Item("Recepcion Gasto Condicion Impuesto").ToString = "02" Then
                    cbmPorcentaje.Enabled = True
                End If
                cbmPorcentaje.SelectedValue = Convert.ToInt32(dsProductos.Tables(0).Rows(0).Item("Recepcion Gasto Porcentaje Acreditacion")).ToString
            Else
                checkEsGasto.Checked = False
                cmbCondicionImpuesto.Enabled = False
                cbmPorcentaje.Enabled = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS.Abort()
            Return
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            'esta excepcion ocurre si el servidor no se encuentra levantado
            Me.Hide()
            clienteWS.Abort()
            Return
        End Try


    End Sub
End Class
