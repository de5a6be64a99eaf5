' Shows a saved note against a customer invoice in read-only form, filled from a web service.
' CargarEditar runs first: it stores the invoice and note identifiers in form fields, fills the
' header boxes, runs the combo and grid loaders, and sets which buttons and fields stay usable.
' traerDatosVerFactura then uses those stored fields to fetch the invoice header, email and
' balances, and calls the payment-history and current-rate lookups in an order that depends on
' controls it has just filled. CargarTotalesOtrasMonedas reruns on every change to txttipocambio
' and converts the totals into the other currency. Every method here that calls the service
' handles timeout, fault and communication errors the same way: show a message, hide the form,
' abort the client.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports Newtonsoft.Json

Partial Public Class frmNDClienteVer
    Inherits System.Windows.Forms.Form

    'Variables globales
    ''' <summary>
    ''' Fetches the current rate for the selected currency and shows the pending amount converted at
    ''' that rate.
    ''' </summary>
    Private Sub traertarifasTipoCambioActual()

        'declaracion de la variable del webservice.

        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        ' cliente is declared outside the Try so the Catch blocks can still call Abort on it; the
        ' service call itself goes through clienteConexion.
        cliente = FentabexToolsServiceClientInstance.Instancia

        Dim ds As New DataSet

        Try


            ' instancia

            Dim clienteConexion As WSwolkPV.FentabexToolsServiceClient
            clienteConexion = FentabexToolsServiceClientInstance.Instancia

            Dim moneda As String
            ' A currency must be selected: if SelectedValue is Nothing, moneda.ToString throws a
            ' NullReferenceException, and none of the Catch blocks below handle it.
            moneda = txtmondeda.SelectedValue

            ds = clienteConexion.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString)
            ' Only the first row of the first table is read, so an empty result throws
            ' IndexOutOfRangeException rather than showing a blank rate.
            TipoCambioActual = ds.Tables(0).Rows(0).Item("tarifa").ToString

            lblnewTC.Text = TipoCambioActual

            ' Converts the pending amount that traerDatosVerFactura put in lblmontoPE, so that
            ' label must hold a number first; for example, 50000.00 at a rate of 500 shows 100.00.
            LblNEWMonto.Text = (CDec(lblmontoPE.Text) / TipoCambioActual).ToString("N2")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            ' Abort ends the channel at once without a graceful close, which still works when the
            ' channel has faulted.
            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()

            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The id_cliente_ws parameter shadows the form-level value of the same name, so this method
    ''' uses whatever id the caller passes.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, Ubicacion As String, txtnunfac As Integer)

        'declaracion de la variable del webservice.

        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia


        Dim ds As New DataSet

        Try


            ' instancia

            Dim clienteConexion As WSwolkPV.FentabexToolsServiceClient
            clienteConexion = FentabexToolsServiceClientInstance.Instancia

            ds = clienteConexion.SelectProductosFacturaUbicaGrid(id_cliente_ws, Ubicacion, txtnunfac)

            ' The grid takes its columns from the first returned table, replacing any earlier
            ' binding.
            DGVFACTURA.DataSource = ds.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()

            cliente.Abort()
        End Try
    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles txtCondicionVenta.SelectionChangeCommitted

        ' Only the condition code "02" unlocks the credit-term combo; any other code locks it and
        ' reloads the terms through CargarPlazocredito.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True

        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If


    End Sub
    ''' <summary>
    ''' The form's KeyDown receives keys pressed in child controls only when KeyPreview is True on
    ''' the form.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1

                ' The KeyEventArgs is passed on as the EventArgs of the click handlers, which then
                ' run exactly as if the buttons had been clicked.
                btn_buscar_Click(sender, e)

                Exit Select
            Case Keys.F10

                btn_cambioprecio_Click(sender, e)

                Exit Select
            Case Keys.Escape

                ' Escape puts the product-entry controls back in add mode: code, quantity and add
                ' are enabled, remove is disabled, and focus returns to the product code.
                txtcodpro.Enabled = True

                txtCantidad.Enabled = True

                btn_agregarPro.Enabled = True

                btn_quitarPro.Enabled = False

                txtcodpro.Focus()

                Exit Select


        End Select
    End Sub
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) _
   Handles txtmondeda.SelectionChangeCommitted


        ' SelectionChangeCommitted fires only on a user's choice, so the SelectedValue assignment
        ' in traerDatosVerFactura does not reach this handler.
        traertarifasTipoCambio()
    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged

        ' TextChanged also fires on assignments in code, so the rate writes in CargarEditar and
        ' traerDatosVerFactura both recalculate the converted totals.
        CargarTotalesOtrasMonedas()

    End Sub
    Public Sub CargarTotalesOtrasMonedas()

        ' The test compares exact text, so only "1.00" hides the group; "1" or "1.0000" goes on
        ' and converts at a rate of one.
        If txttipocambio.Text <> "1.00" Then
            ' When local and global currencies differ, totals are multiplied by the rate and
            ' labelled with MonedaGlobal; otherwise they are divided by it. For example, a
            ' subtotal of 100 at rate 540 becomes 54,000.00 in the first case and 0.19 in the
            ' second.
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

                ' Blank totals are set to "0" so that the CDec calls below do not throw
                ' InvalidCastException on an empty string.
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

                Dim monedaExtrangera As String

                ' The currency named as foreign is the local one when the document is already in
                ' the global currency; otherwise it is the document's own currency.
                If txtmondeda.SelectedValue = MonedaGlobal Then

                    monedaExtrangera = MonedaLocal

                Else
                    monedaExtrangera = txtmondeda.SelectedValue.ToString

                End If


                gbtotalesmonedext.Visible = True

                lblmonedaExtrangera.Text = monedaExtrangera
                lblmonedaExtrangera1.Text = monedaExtrangera
                lblmonedaExtrangera5.Text = monedaExtrangera
                lblmonedaExtrangera3.Text = monedaExtrangera
                lblmonedaExtrangera4.Text = monedaExtrangera

                ' txttipocambio must parse as a decimal here, or CDec throws.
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
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString


                ' A rate of "0.00" in this branch throws DivideByZeroException.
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
    ''' The identifiers stored here in vConsulta*, vClaveReferencia, vClaveReferFactura and
    ''' vIdNotaCredito are the keys that traerDatosVerFactura later sends to the service.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, DocumNC As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String, motivoNCt As String, tipocambio As Decimal, observacinesNC As String, pClaveHaciendaFact As String)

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
        ' The "N2" format makes a rate of 1 become "1.00", which hides the other-currency group
        ' once TextChanged runs; a rate of 540.5 becomes "540.50" and shows the group.
        txttipocambio.Text = tipocambio.ToString("N2")
        txt_n_nc.Text = DocumNC


        CargarCondicionVenta()
        CargarMediosPagos()
        CargarPlazocredito()
        HistoricoPagosFactura()
        CargarMotivosNC()
        CargarComboCuentasFormasPago()
        CargarProductosNC(id_cliente_ws, vIdNotaCredito)

        ' The "SimplificadoSinHacienda" regime always allows email and never allows sending,
        ' whatever keys are stored.
        If UsuarioRegimen = "SimplificadoSinHacienda" Then

            btnenviaremail.Enabled = True
            txtcopiaCorreo.ReadOnly = False
            btEnviarHacienda.Enabled = False

        Else

            ' A key of "0" means no key is stored. With both keys present, email is allowed and
            ' both keys are shown. With no invoice key, everything is locked and a note is shown.
            ' With only the invoice key, sending is enabled and email is not.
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
                    lblHacienda.Text = "Clave: " + vClaveReferencia

                    lblclavereferencia.Visible = True
                    lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferFactura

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
                    lblclavereferencia.Text = "Clave Ref Factura:" + vClaveReferFactura

                End If

            End If
        End If

        ' Whatever branch ran above, the note stays read-only: emit, print, customer and
        ' line-entry controls are locked.
        txtplazocredito.Enabled = False
        btnEmitir.Enabled = False
        btnImprimir.Enabled = False
        gruDatoscliente.Enabled = False
        grbdatoslinea.Enabled = False

        ' The reason combo shows the stored reason. If motivoNCt is not among its values, the
        ' selection is not set.
        CBMotivosNC.SelectedValue = motivoNCt.ToString
        CBMotivosNC.Enabled = False

        ' Index 1 needs at least two payment forms loaded, or setting it throws
        ' ArgumentOutOfRangeException.
        txtFormaPago.SelectedIndex = 1
        txtFormaPago.Enabled = False

        txtobservacionNC.Text = observacinesNC
        txtobservacionNC.ReadOnly = True


        ' This runs after the key checks, so the "SimplificadoConHacienda" regime re-enables email
        ' even where a branch above disabled it.
        If UsuarioRegimen = "SimplificadoConHacienda" Then

            btnenviaremail.Enabled = True
            txtcopiaCorreo.ReadOnly = False

        End If


    End Sub

    ''' <summary>
    ''' Relies on the vConsulta* fields stored by CargarEditar. The service returns three tables:
    ''' the invoice header in the first, the customer email in the second, and a summary row of
    ''' balances in the third.
    ''' </summary>
    Private Sub traerDatosVerFactura()

        'declaracion de la variable del webservice.

        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia


        Dim ds As New DataSet
        Try


            ' instancia

            Dim clienteConexion As WSwolkPV.FentabexToolsServiceClient
            clienteConexion = FentabexToolsServiceClientInstance.Instancia
            Dim moneda As String = txtmondeda.SelectedValue

            ds = clienteConexion.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = ds.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = ds.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = ds.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = ds.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = ds.Tables(0).Rows(0).Item("Clientes").ToString
            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = ds.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = ds.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = ds.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
            txtobservaciones.Text = ds.Tables(0).Rows(0).Item("Observaciones").ToString
            ' Setting the rate here triggers CargarTotalesOtrasMonedas through TextChanged, so the
            ' totals labels should be filled before this point.
            txttipocambio.Text = ds.Tables(0).Rows(0).Item("Tipo de Cambio").ToString

            lblmontoFac.Text = CDec(ds.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            ' Amounts from the summary table are parsed with CDec and shown with two decimals; a
            ' null value there throws InvalidCastException.
            lblmontoPE.Text = CDec(ds.Tables(2).Rows(0).Item("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(2).Rows(0).Item("totalabono")).ToString("N2")
            lblbalance.Text = CDec(ds.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(ds.Tables(2).Rows(0).Item("ultimoabono")).ToString("N2")
            lbltotaldeNC.Text = CDec(ds.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            lblcantNC.Text = CDec(ds.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(ds.Tables(2).Rows(0).Item("cantNDs")).ToString("N2")
            lblmontoPa.Text = CDec(ds.Tables(0).Rows(0).Item("Total abonado")).ToString("N2")
            lblfechacreacion.Text = ds.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = ds.Tables(0).Rows(0).Item("Fecha Pago").ToString

            ' The email table may be empty; vCorreoCliente then keeps its previous value.
            If ds.Tables(1).Rows.Count > 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0).Item("correo").ToString
            End If


            Dim datos As String = ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            ' A negative number of days counts as not overdue; for example, -3 shows "Sin Atraso"
            ' and 5 shows "5". Text that is not numeric makes CInt throw.
            If CInt(datos) >= 0 Then

                lbldias.Text = ds.Tables(0).Rows(0).Item("Dias de Atraso.").ToString

            Else

                lbldias.Text = "Sin Atraso"

            End If


            Dim Pagar As String = CDec(ds.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")

            ' A pending total formatted as "0.00" equals 0, so emitting is disabled and "Sin
            ' Atraso" replaces any day count set above.
            If Pagar = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If


            traertarifastotalesNC()

            ' CargarHistoricoPagos reads txtDocu.Text, which was filled above, and
            ' traertarifasTipoCambioActual reads txtmondeda and lblmontoPE, also set above, so
            ' these calls must stay after the field assignments.
            CargarHistoricoPagos()

            traertarifasTipoCambioActual()

            ' Any currency other than "CRC" shows the rate box labelled with that currency code.
            If ds.Tables(0).Rows(0).Item("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = ds.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()

            cliente.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up payments by the invoice number in txtDocu.Text, so that box must be filled before
    ''' the call; the first returned table is bound to the history grid.
    ''' </summary>
    Public Sub CargarHistoricoPagos()

        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia


        Dim ds As New DataSet
        Try


            ' instancia

            Dim clienteConexion As WSwolkPV.FentabexToolsServiceClient
            clienteConexion = FentabexToolsServiceClientInstance.Instancia

            ds = clienteConexion.SelectHistoricosPagos(id_cliente_ws, txtDocu.Text)

            DGVHistorypagos.DataSource = ds.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            cliente.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()

            cliente.Abort()
        End Try

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click


    End Sub

End Class
